' Part of the stand-in for the host's data source (TORTERIO.XMLStructure): the plug-in writes T-SQL for SQL
' Server, PostgreSQL stands in. This module turns the T-SQL shapes the plug-in sends into PostgreSQL. What
' PostgreSQL can emulate on the server (+ on text, getdate, isnull, len, charindex, iif, year/month, dbo.*
' routines, sys.objects, bit/int and text/int operators, citext) is left to stubs/db/compat.sql.
'
' The text is cut into tokens (words, [names], 'literals', @parameters, comments, punctuation) and nested
' by parentheses; each rule works on that tree, so text inside '...' literals and comments is never touched.
' Rules, in the order they run (13 runs after 7):
'   1. declare @t as table (...) / insert into @t select ... batch  -> with t(cols) as (...) select ...
'   2. (select X [as [text()]] from ... [order by o] for xml path(''))  -> (select string_agg(X, '' order by o) from ...)
'   3. stuff(X, 1, 0, '')  -> X
'   4. (src) as t pivot (agg(c) for k in ([v1], ...)) as p  -> (select cols, agg(c) filter (where k = 'v1') as "v1", ... group by cols) as p
'   5. select [distinct] top n ...  -> select ... limit n
'   6. convert(type, x[, style])  -> cast(x as type) / to_char / to_date (styles 102, 103, 104; 108 time of day)
'   7. col.value('(/a/b)[1]', 'nvarchar(max)')  -> (select v from xmltable('(/a/b)[1]' passing col columns v text path '.'))
'   8. cross apply  -> cross join lateral
'   9. delete T where  -> delete from T where
'  10. x + ''  -> x || ''  (int + '' is int in T-SQL; PostgreSQL would read '' as an int); year(x) <= '2026' or ''
'      -> year(x) <= 2026 or 0 (SQL Server converts the literal, '' to 0)
'  11. order by a, b desc  -> order by a nulls first, b desc nulls last (SQL Server sorts NULL lowest)
'  12. [name] -> name, or "name" when it is not a plain identifier (a "name" stays as written); @Param -> @param
'      (parameter names bind case-insensitively)
'  13. a UNION's NULL or '' in a column another branch fills  -> a NULL of that column's type
Imports System.Text

Namespace TORTERIO.XMLStructure

    Public Module TSqlRewrite

        Friend Enum TokKind
            Space
            Comment
            Word
            QIdent
            Str
            Num
            Param
            Punct
            Group
        End Enum

        Friend Class Node
            Public Kind As TokKind
            Public Text As String
            ''' <summary>For QIdent: the name without brackets or quotes.</summary>
            Public Name As String
            Public Children As List(Of Node)
            ''' <summary>For Group: False when the source had no closing parenthesis.</summary>
            Public Closed As Boolean = True

            Public Sub New(kind As TokKind, text As String)
                Me.Kind = kind
                Me.Text = text
            End Sub

            Public Shared Function NewGroup(children As List(Of Node)) As Node
                Dim g As New Node(TokKind.Group, Nothing)
                g.Children = children
                Return g
            End Function

            Public Function IsWord(w As String) As Boolean
                Return Kind = TokKind.Word AndAlso String.Equals(Text, w, StringComparison.OrdinalIgnoreCase)
            End Function

            Public Function IsPunct(p As String) As Boolean
                Return Kind = TokKind.Punct AndAlso Text = p
            End Function

            Public ReadOnly Property IsBlank As Boolean
                Get
                    Return Kind = TokKind.Space OrElse Kind = TokKind.Comment
                End Get
            End Property
        End Class

        ''' <summary>Rewrites one T-SQL command text (possibly a batch) into PostgreSQL.</summary>
        Public Function Rewrite(sql As String) As String
            If String.IsNullOrEmpty(sql) Then Return sql
            Dim nodes = Parse(sql)
            nodes = RewriteTableVariableBatch(nodes)
            Walk(nodes, AddressOf RewriteForXmlPath)
            Walk(nodes, AddressOf RewriteStuff)
            Walk(nodes, AddressOf RewritePivot)
            Walk(nodes, AddressOf RewriteTop)
            Walk(nodes, AddressOf RewriteConvert)
            Walk(nodes, AddressOf RewriteXmlValue)
            Walk(nodes, AddressOf RewriteUnionNulls)
            Walk(nodes, AddressOf RewriteSmallKeywords)
            Walk(nodes, AddressOf RewriteOrderBy)
            Return Render(nodes)
        End Function

#Region "Tokens and tree"

        Friend Function Parse(sql As String) As List(Of Node)
            Dim root As New List(Of Node)
            Dim stack As New Stack(Of List(Of Node))
            Dim groups As New Stack(Of Node)
            Dim cur = root
            Dim i = 0
            Dim n = sql.Length
            While i < n
                Dim c = sql(i)
                Dim start = i
                If Char.IsWhiteSpace(c) Then
                    While i < n AndAlso Char.IsWhiteSpace(sql(i))
                        i += 1
                    End While
                    cur.Add(New Node(TokKind.Space, sql.Substring(start, i - start)))
                ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                    While i < n AndAlso sql(i) <> vbLf(0) AndAlso sql(i) <> vbCr(0)
                        i += 1
                    End While
                    cur.Add(New Node(TokKind.Comment, sql.Substring(start, i - start)))
                ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                    Dim e = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                    i = If(e < 0, n, e + 2)
                    cur.Add(New Node(TokKind.Comment, sql.Substring(start, i - start)))
                ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                    i = ScanQuoted(sql, If(c = "'"c, i + 1, i + 2), "'"c)
                    cur.Add(New Node(TokKind.Str, sql.Substring(start, i - start)))
                ElseIf c = "["c OrElse c = """"c Then
                    Dim closing = If(c = "["c, "]"c, """"c)
                    Dim name As New StringBuilder
                    i = ScanQuoted(sql, i + 1, closing, name)
                    Dim q As New Node(TokKind.QIdent, sql.Substring(start, i - start))
                    q.Name = name.ToString()
                    cur.Add(q)
                ElseIf c = "@"c AndAlso i + 1 < n AndAlso (IsIdentChar(sql(i + 1)) OrElse sql(i + 1) = "@"c) Then
                    i += 1
                    While i < n AndAlso (IsIdentChar(sql(i)) OrElse sql(i) = "@"c)
                        i += 1
                    End While
                    cur.Add(New Node(TokKind.Param, sql.Substring(start, i - start)))
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                    While i < n AndAlso (IsIdentChar(sql(i)) OrElse sql(i) = "#"c)
                        i += 1
                    End While
                    cur.Add(New Node(TokKind.Word, sql.Substring(start, i - start)))
                ElseIf Char.IsDigit(c) Then
                    While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c)
                        i += 1
                    End While
                    cur.Add(New Node(TokKind.Num, sql.Substring(start, i - start)))
                ElseIf c = "("c Then
                    Dim opened = Node.NewGroup(New List(Of Node))
                    cur.Add(opened)
                    stack.Push(cur)
                    groups.Push(opened)
                    cur = opened.Children
                    i += 1
                ElseIf c = ")"c Then
                    i += 1
                    If stack.Count > 0 Then
                        cur = stack.Pop()
                        groups.Pop()
                    Else
                        cur.Add(New Node(TokKind.Punct, ")"))
                    End If
                Else
                    Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                    If two = "<>" OrElse two = "<=" OrElse two = ">=" OrElse two = "!=" OrElse two = "::" OrElse
                       two = "||" OrElse two = "!<" OrElse two = "!>" Then
                        i += 2
                    Else
                        i += 1
                    End If
                    cur.Add(New Node(TokKind.Punct, sql.Substring(start, i - start)))
                End If
            End While
            For Each openGroup In groups
                openGroup.Closed = False
            Next
            Return root
        End Function

        Private Function IsIdentChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "$"c
        End Function

        Friend Function Render(nodes As IEnumerable(Of Node)) As String
            Dim sb As New StringBuilder
            RenderTo(sb, nodes)
            Return sb.ToString()
        End Function

        Private Sub RenderTo(sb As StringBuilder, nodes As IEnumerable(Of Node))
            For Each nd In nodes
                Select Case nd.Kind
                    Case TokKind.Group
                        sb.Append("("c)
                        RenderTo(sb, nd.Children)
                        If nd.Closed Then sb.Append(")"c)
                    Case TokKind.QIdent
                        ' [x] becomes the PostgreSQL name; a "x" already is one and stays as written.
                        sb.Append(If(nd.Text.StartsWith("["), PgIdentifier(nd.Name), nd.Text))
                    Case TokKind.Param
                        sb.Append(nd.Text.ToLowerInvariant())
                    Case Else
                        sb.Append(nd.Text)
                End Select
            Next
        End Sub

        ''' <summary>
        ''' A bracketed T-SQL name as PostgreSQL reads it: a plain name stays unquoted (so it folds to lower case
        ''' like every other name in the plug-in's SQL); a name with a hyphen, a space, an umlaut or another
        ''' character is quoted as written.
        ''' </summary>
        Private Function PgIdentifier(name As String) As String
            Dim plain = name.Length > 0 AndAlso (IsAsciiLetter(name(0)) OrElse name(0) = "_"c)
            If plain Then
                For Each ch In name
                    If Not (IsAsciiLetter(ch) OrElse Char.IsDigit(ch) OrElse ch = "_"c) Then
                        plain = False
                        Exit For
                    End If
                Next
            End If
            If plain Then Return name
            Return """" & name.Replace("""", """""") & """"
        End Function

        ''' <summary>
        ''' Scans a quoted text from just after its opening character to just after its closing one (a doubled closing
        ''' character stands for itself), collecting the text into text when given; returns the position after it.
        ''' </summary>
        Private Function ScanQuoted(sql As String, i As Integer, closing As Char, Optional text As StringBuilder = Nothing) As Integer
            While i < sql.Length
                If sql(i) = closing Then
                    If i + 1 >= sql.Length OrElse sql(i + 1) <> closing Then Return i + 1
                    i += 1
                End If
                text?.Append(sql(i))
                i += 1
            End While
            Return i
        End Function

        Private Function IsAsciiLetter(c As Char) As Boolean
            Return (c >= "a"c AndAlso c <= "z"c) OrElse (c >= "A"c AndAlso c <= "Z"c)
        End Function

        ''' <summary>Applies a rule to a list and then to every group inside it, depth first from the outside.</summary>
        Private Sub Walk(nodes As List(Of Node), rule As Action(Of List(Of Node)))
            rule(nodes)
            For Each nd In nodes
                If nd.Kind = TokKind.Group Then Walk(nd.Children, rule)
            Next
        End Sub

        ''' <summary>Index of the next node at or after i that is not space or comment, or -1.</summary>
        Private Function NextSig(nodes As List(Of Node), i As Integer) As Integer
            While i < nodes.Count
                If Not nodes(i).IsBlank Then Return i
                i += 1
            End While
            Return -1
        End Function

        Private Function PrevSig(nodes As List(Of Node), i As Integer) As Integer
            While i >= 0
                If Not nodes(i).IsBlank Then Return i
                i -= 1
            End While
            Return -1
        End Function

        Private Function FirstWordIs(nodes As List(Of Node), w As String) As Boolean
            Dim i = NextSig(nodes, 0)
            Return i >= 0 AndAlso nodes(i).IsWord(w)
        End Function

        ''' <summary>Index of the first word w at this level at or after start, or -1.</summary>
        Private Function FindWord(nodes As List(Of Node), w As String, Optional start As Integer = 0) As Integer
            For i = start To nodes.Count - 1
                If nodes(i).IsWord(w) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Index of "w1 w2" (two words, blanks between) at this level, or -1.</summary>
        Private Function FindWords(nodes As List(Of Node), w1 As String, w2 As String, Optional start As Integer = 0) As Integer
            For i = start To nodes.Count - 1
                If nodes(i).IsWord(w1) Then
                    Dim j = NextSig(nodes, i + 1)
                    If j >= 0 AndAlso nodes(j).IsWord(w2) Then Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>Splits a list at its top-level commas.</summary>
        Private Function SplitCommas(nodes As List(Of Node)) As List(Of List(Of Node))
            Dim parts As New List(Of List(Of Node))
            Dim cur As New List(Of Node)
            For Each nd In nodes
                If nd.IsPunct(",") Then
                    parts.Add(cur)
                    cur = New List(Of Node)
                Else
                    cur.Add(nd)
                End If
            Next
            parts.Add(cur)
            Return parts
        End Function

        Private Function Trimmed(nodes As List(Of Node)) As List(Of Node)
            Dim a = NextSig(nodes, 0)
            If a < 0 Then Return New List(Of Node)
            Dim b = PrevSig(nodes, nodes.Count - 1)
            Return nodes.GetRange(a, b - a + 1)
        End Function

        Private Function Slice(nodes As List(Of Node), fromIndex As Integer, toExclusive As Integer) As List(Of Node)
            Return nodes.GetRange(fromIndex, toExclusive - fromIndex)
        End Function

        ''' <summary>
        ''' Builds a node list from pieces: a String is parsed into tokens, a Node or a List(Of Node) is taken
        ''' as it is. Parentheses must be given as groups (use G) so that the pieces nest.
        ''' </summary>
        Private Function Seq(ParamArray parts() As Object) As List(Of Node)
            Dim result As New List(Of Node)
            For Each p In parts
                If p Is Nothing Then Continue For
                If TypeOf p Is String Then
                    result.AddRange(Parse(DirectCast(p, String)))
                ElseIf TypeOf p Is Node Then
                    result.Add(DirectCast(p, Node))
                Else
                    result.AddRange(DirectCast(p, IEnumerable(Of Node)))
                End If
            Next
            Return result
        End Function

        ''' <summary>A parenthesised group built from pieces as in Seq.</summary>
        Private Function G(ParamArray parts() As Object) As Node
            Return Node.NewGroup(Seq(parts))
        End Function

        Private Function Clone(nodes As List(Of Node)) As List(Of Node)
            Return Parse(Render(nodes))
        End Function

        Private Function IsLiteralOrParam(nodes As List(Of Node)) As Boolean
            Dim t = Trimmed(nodes)
            Return t.Count = 1 AndAlso (t(0).Kind = TokKind.Str OrElse t(0).Kind = TokKind.Param)
        End Function

        ''' <summary>The last name in an item such as "t.col", "expr as alias" or "[x]"; Nothing if it ends otherwise.</summary>
        Private Function OutputName(item As List(Of Node)) As String
            Dim t = Trimmed(item)
            If t.Count = 0 Then Return Nothing
            Dim last = t(t.Count - 1)
            If last.Kind = TokKind.Word Then Return last.Text
            If last.Kind = TokKind.QIdent Then Return last.Name
            Return Nothing
        End Function

#End Region

#Region "Types"

        ''' <summary>A T-SQL type name as PostgreSQL spells it.</summary>
        Private Function MapType(tsqlType As String) As String
            Dim t = tsqlType.Trim()
            Dim baseName = t
            Dim p = t.IndexOf("("c)
            If p >= 0 Then baseName = t.Substring(0, p)
            baseName = baseName.Trim().Trim("["c, "]"c).ToLowerInvariant()
            Select Case baseName
                Case "nvarchar", "varchar"
                    Return "text"
                Case "bit"
                    Return "boolean"
                Case "varbinary"
                    Return "bytea"
                Case Else
                    Return t
            End Select
        End Function

        ''' <summary>The to_char / to_date pattern of a T-SQL date style, or Nothing for styles not handled.</summary>
        Private Function StylePattern(style As String) As String
            Select Case style
                Case "102" : Return "YYYY.MM.DD"
                Case "103" : Return "DD/MM/YYYY"
                Case "104" : Return "DD.MM.YYYY"
                Case "108" : Return "HH24:MI:SS"
                Case Else : Return Nothing
            End Select
        End Function

#End Region

#Region "Rules"

        ' Rule 1. BRSMain.ListAndReportWindows.vb GetSQLBrs: "declare @t as table (c type, ...)" + "insert into @t select ..." (several),
        ' then one SELECT that joins @t; callers append WHERE / ORDER BY to that SELECT. Becomes one statement:
        ' "with t(c, ...) as (select cast(c1 as type), ... from (select ...) as t_src(c1, ...)), ... SELECT ...".
        ' The casts give the table variable's column types, as the INSERT would have converted to them.
        Private Function RewriteTableVariableBatch(nodes As List(Of Node)) As List(Of Node)
            If Not FirstWordIs(nodes, "declare") Then Return nodes
            Dim ctes As New List(Of List(Of Node))
            Dim tableNames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim i = NextSig(nodes, 0)
            Do While i >= 0 AndAlso nodes(i).IsWord("declare")
                ' declare @name [as] table (defs)
                Dim j = NextSig(nodes, i + 1)
                If j < 0 OrElse nodes(j).Kind <> TokKind.Param Then Return nodes
                Dim varName = nodes(j).Text
                j = NextSig(nodes, j + 1)
                If j >= 0 AndAlso nodes(j).IsWord("as") Then j = NextSig(nodes, j + 1)
                If j < 0 OrElse Not nodes(j).IsWord("table") Then Return nodes
                j = NextSig(nodes, j + 1)
                If j < 0 OrElse nodes(j).Kind <> TokKind.Group Then Return nodes
                Dim defs = SplitCommas(nodes(j).Children)
                ' insert [into] @name select ...
                Dim k = NextSig(nodes, j + 1)
                If k < 0 OrElse Not nodes(k).IsWord("insert") Then Return nodes
                k = NextSig(nodes, k + 1)
                If k >= 0 AndAlso nodes(k).IsWord("into") Then k = NextSig(nodes, k + 1)
                If k < 0 OrElse nodes(k).Kind <> TokKind.Param OrElse Not String.Equals(nodes(k).Text, varName, StringComparison.OrdinalIgnoreCase) Then Return nodes
                Dim selStart = NextSig(nodes, k + 1)
                If selStart < 0 OrElse Not nodes(selStart).IsWord("select") Then Return nodes
                ' The inserted SELECT ends where the next statement (declare or the final select) starts.
                Dim selEnd = nodes.Count
                For m = selStart + 1 To nodes.Count - 1
                    If nodes(m).IsWord("declare") OrElse nodes(m).IsWord("select") OrElse nodes(m).IsPunct(";") Then
                        selEnd = m
                        Exit For
                    End If
                Next
                Dim cteName = varName.TrimStart("@"c)
                tableNames(varName) = cteName
                Dim colNames As New List(Of String)
                Dim srcCols As New List(Of String)
                Dim casts As New List(Of String)
                For c = 0 To defs.Count - 1
                    Dim def = Trimmed(defs(c))
                    If def.Count = 0 Then Return nodes
                    Dim colName = If(def(0).Kind = TokKind.QIdent, PgIdentifier(def(0).Name), def(0).Text)
                    Dim colType = MapType(Render(def.GetRange(1, def.Count - 1)))
                    colNames.Add(colName)
                    srcCols.Add("c" & (c + 1))
                    casts.Add("cast(c" & (c + 1) & " as " & colType & ")")
                Next
                Dim inner = Trimmed(Slice(nodes, selStart, selEnd))
                ctes.Add(Seq(cteName, G(String.Join(", ", colNames)), " as ",
                             G("select ", String.Join(", ", casts), " from ", G(inner), " as ", cteName & "_src", G(String.Join(", ", srcCols)))))
                i = NextSig(nodes, selEnd)
                If i >= 0 AndAlso nodes(i).IsPunct(";") Then i = NextSig(nodes, i + 1)
            Loop
            If i < 0 OrElse ctes.Count = 0 Then Return nodes
            Dim result As New List(Of Node)
            result.AddRange(Parse("with "))
            For c = 0 To ctes.Count - 1
                If c > 0 Then result.AddRange(Parse("," & vbNewLine))
                result.AddRange(ctes(c))
            Next
            result.AddRange(Parse(vbNewLine))
            Dim rest = Slice(nodes, i, nodes.Count)
            ReplaceTableVariables(rest, tableNames)
            result.AddRange(rest)
            Return result
        End Function

        Private Sub ReplaceTableVariables(nodes As List(Of Node), names As Dictionary(Of String, String))
            For i = 0 To nodes.Count - 1
                Dim nd = nodes(i)
                If nd.Kind = TokKind.Param AndAlso names.ContainsKey(nd.Text) Then
                    nodes(i) = New Node(TokKind.Word, names(nd.Text))
                ElseIf nd.Kind = TokKind.Group Then
                    ReplaceTableVariables(nd.Children, names)
                End If
            Next
        End Sub

        ' Rule 2. A scalar subquery "(select X as [text()] from ... [order by o] FOR XML PATH(''))" (the alias may
        ' be missing, as in Dblayer.Permits.vb GetMelder) concatenates X over the rows: string_agg(X, '' order by o).
        Private Sub RewriteForXmlPath(nodes As List(Of Node))
            For Each grp In nodes
                If grp.Kind <> TokKind.Group Then Continue For
                Dim ch = grp.Children
                If Not FirstWordIs(ch, "select") Then Continue For
                Dim iFor = FindWords(ch, "for", "xml")
                If iFor < 0 Then Continue For
                Dim iPath = NextSig(ch, NextSig(ch, iFor + 1) + 1)
                If iPath < 0 OrElse Not ch(iPath).IsWord("path") Then Continue For
                Dim iArg = NextSig(ch, iPath + 1)
                If iArg < 0 OrElse ch(iArg).Kind <> TokKind.Group OrElse Render(Trimmed(ch(iArg).Children)) <> "''" Then Continue For
                If NextSig(ch, iArg + 1) >= 0 Then Continue For ' ", TYPE" or more: not this shape
                Dim iSelect = NextSig(ch, 0)
                Dim iFrom = FindWord(ch, "from", iSelect + 1)
                If iFrom < 0 OrElse iFrom > iFor Then Continue For
                Dim items = SplitCommas(Slice(ch, iSelect + 1, iFrom))
                If items.Count <> 1 Then Continue For
                Dim item = Trimmed(items(0))
                ' Drop "as [text()]" / "[text()]".
                If item.Count > 0 AndAlso item(item.Count - 1).Kind = TokKind.QIdent AndAlso
                   String.Equals(item(item.Count - 1).Name, "text()", StringComparison.OrdinalIgnoreCase) Then
                    item = Trimmed(item.GetRange(0, item.Count - 1))
                    If item.Count > 0 AndAlso item(item.Count - 1).IsWord("as") Then item = Trimmed(item.GetRange(0, item.Count - 1))
                End If
                Dim iOrder = FindWords(ch, "order", "by", iFrom)
                If iOrder > iFor Then iOrder = -1
                Dim orderPart As List(Of Node) = Nothing
                Dim fromPart As List(Of Node)
                If iOrder >= 0 Then
                    orderPart = Seq(" ", Trimmed(Slice(ch, iOrder, iFor)))
                    fromPart = Trimmed(Slice(ch, iFrom, iOrder))
                Else
                    fromPart = Trimmed(Slice(ch, iFrom, iFor))
                End If
                grp.Children = Seq("select string_agg", G("cast", G(item, " as text"), ", ''", orderPart), " ", fromPart)
            Next
        End Sub

        ' Rule 3. stuff(X, 1, 0, '') inserts nothing: it is X (Dblayer.Permits.vb GetMelder wraps its FOR XML in it).
        Private Sub RewriteStuff(nodes As List(Of Node))
            Dim i = -1
            While i + 1 < nodes.Count
                i += 1
                If Not nodes(i).IsWord("stuff") Then Continue While
                Dim j = NextSig(nodes, i + 1)
                If j < 0 OrElse nodes(j).Kind <> TokKind.Group Then Continue While
                Dim args = SplitCommas(nodes(j).Children)
                If args.Count <> 4 Then Continue While
                If Render(Trimmed(args(1))) <> "1" OrElse Render(Trimmed(args(2))) <> "0" OrElse Render(Trimmed(args(3))) <> "''" Then Continue While
                nodes(i) = G(Trimmed(args(0)))
                nodes.RemoveRange(i + 1, j - i)
            End While
        End Sub

        ' Rule 4. "(select a as x, k as kat from ...) as t pivot (count(kat) for kat in ([v1], [v2])) as p"
        ' (Dblayer.SelfInspections.vb) groups by the source's other columns and counts per value:
        ' "(select x, count(kat) filter (where kat = 'v1') as "v1", ... from (...) as t group by x) as p".
        Private Sub RewritePivot(nodes As List(Of Node))
            Dim ip = FindWord(nodes, "pivot")
            While ip >= 0
                Dim iSpec = NextSig(nodes, ip + 1)
                If iSpec < 0 OrElse nodes(iSpec).Kind <> TokKind.Group Then Return
                ' Source: (select ...) [as] alias
                Dim iAlias = PrevSig(nodes, ip - 1)
                If iAlias < 0 Then Return
                Dim srcAlias = Render({nodes(iAlias)})
                Dim iSrc = PrevSig(nodes, iAlias - 1)
                If iSrc >= 0 AndAlso nodes(iSrc).IsWord("as") Then iSrc = PrevSig(nodes, iSrc - 1)
                If iSrc < 0 OrElse nodes(iSrc).Kind <> TokKind.Group OrElse Not FirstWordIs(nodes(iSrc).Children, "select") Then Return
                Dim src = nodes(iSrc)
                ' Spec: agg(col) for pivotCol in (values)
                Dim spec = nodes(iSpec).Children
                Dim iFor = FindWord(spec, "for")
                Dim iIn = FindWord(spec, "in", iFor + 1)
                If iFor < 0 OrElse iIn < 0 Then Return
                Dim agg = Trimmed(Slice(spec, 0, iFor))
                Dim pivotCol = Trimmed(Slice(spec, iFor + 1, iIn))
                Dim iVals = NextSig(spec, iIn + 1)
                If iVals < 0 OrElse spec(iVals).Kind <> TokKind.Group Then Return
                Dim aggCol As String = Nothing
                If agg.Count > 0 AndAlso agg(agg.Count - 1).Kind = TokKind.Group Then aggCol = OutputName(agg(agg.Count - 1).Children)
                Dim pivotName = OutputName(pivotCol)
                ' Group by every source column but the pivoted and the aggregated one.
                Dim srcCh = src.Children
                Dim iSel = NextSig(srcCh, 0)
                Dim iFrom = FindWord(srcCh, "from", iSel + 1)
                If iFrom < 0 Then Return
                Dim groupCols As New List(Of String)
                For Each item In SplitCommas(Slice(srcCh, iSel + 1, iFrom))
                    Dim nm = OutputName(item)
                    If nm Is Nothing Then Return
                    If String.Equals(nm, pivotName, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(nm, aggCol, StringComparison.OrdinalIgnoreCase) Then Continue For
                    groupCols.Add(PgIdentifier(nm))
                Next
                Dim sel As New List(Of Node)
                sel.AddRange(Parse("select " & String.Join(", ", groupCols)))
                Dim first = groupCols.Count = 0
                For Each v In SplitCommas(spec(iVals).Children)
                    Dim tv = Trimmed(v)
                    If tv.Count <> 1 Then Return
                    Dim value = If(tv(0).Kind = TokKind.QIdent, tv(0).Name, tv(0).Text)
                    If Not first Then sel.AddRange(Parse("," & vbNewLine))
                    first = False
                    sel.AddRange(Clone(agg))
                    sel.AddRange(Seq(" filter ", G("where ", Clone(pivotCol), " = '" & value.Replace("'", "''") & "'"), " as " & """" & value.Replace("""", """""") & """"))
                Next
                sel.AddRange(Seq(vbNewLine & "from ", src, " as ", srcAlias))
                If groupCols.Count > 0 Then sel.AddRange(Parse(" group by " & String.Join(", ", groupCols)))
                ' Replace "src [as] alias pivot (spec)" with the grouped subquery; the pivot's own alias stays.
                nodes(iSrc) = Node.NewGroup(sel)
                nodes.RemoveRange(iSrc + 1, iSpec - iSrc)
                ip = FindWord(nodes, "pivot")
            End While
        End Sub

        ' Rule 5. "select [distinct] top n ..." -> "select ... limit n", the limit at the end of that select (at this
        ' level: before a union, a ";" or the end of the enclosing parentheses). Dblayer.vb:168 (in a scalar
        ' subquery), Dblayer.ReportsAndEventLog.vb:290.
        Private Sub RewriteTop(nodes As List(Of Node))
            Dim i = -1
            While i + 1 < nodes.Count
                i += 1
                If Not nodes(i).IsWord("select") Then Continue While
                Dim j = NextSig(nodes, i + 1)
                If j >= 0 AndAlso (nodes(j).IsWord("distinct") OrElse nodes(j).IsWord("all")) Then j = NextSig(nodes, j + 1)
                If j < 0 OrElse Not nodes(j).IsWord("top") Then Continue While
                Dim k = NextSig(nodes, j + 1)
                If k < 0 Then Continue While
                Dim count As String
                If nodes(k).Kind = TokKind.Num Then
                    count = nodes(k).Text
                ElseIf nodes(k).Kind = TokKind.Group Then
                    count = Render(Trimmed(nodes(k).Children))
                Else
                    Continue While
                End If
                ' Statement end at this level.
                Dim e = nodes.Count
                For m = k + 1 To nodes.Count - 1
                    If nodes(m).IsWord("union") OrElse nodes(m).IsWord("except") OrElse nodes(m).IsWord("intersect") OrElse nodes(m).IsPunct(";") Then
                        e = m
                        Exit For
                    End If
                Next
                Dim last = PrevSig(nodes, e - 1)
                nodes.InsertRange(last + 1, Parse(" limit " & count))
                ' Remove "top n" and the blank after it.
                Dim removeTo = k
                If removeTo + 1 < nodes.Count AndAlso nodes(removeTo + 1).Kind = TokKind.Space Then removeTo += 1
                nodes.RemoveRange(j, removeTo - j + 1)
            End While
        End Sub

        ' Rule 6. convert(type, x[, style]).
        Private Sub RewriteConvert(nodes As List(Of Node))
            Dim i = -1
            While i + 1 < nodes.Count
                i += 1
                If Not nodes(i).IsWord("convert") Then Continue While
                Dim j = NextSig(nodes, i + 1)
                If j < 0 OrElse nodes(j).Kind <> TokKind.Group Then Continue While
                Dim args = SplitCommas(nodes(j).Children)
                If args.Count < 2 OrElse args.Count > 3 Then Continue While
                Dim pgType = MapType(Render(Trimmed(args(0))))
                Dim expr = Trimmed(args(1))
                Dim pattern As String = Nothing
                If args.Count = 3 Then pattern = StylePattern(Render(Trimmed(args(2))))
                Dim replacement As List(Of Node)
                If pattern IsNot Nothing AndAlso pgType = "text" AndAlso Not IsLiteralOrParam(expr) Then
                    ' date -> text in a given style
                    replacement = Seq("to_char", G(expr, ", '" & pattern & "'"))
                ElseIf pattern IsNot Nothing AndAlso pgType = "date" AndAlso IsLiteralOrParam(expr) Then
                    replacement = Seq("to_date", G(expr, ", '" & pattern & "'"))
                Else
                    ' No style, a style on a value that is already of the right kind, or a style not handled.
                    replacement = Seq("cast", G(expr, " as " & pgType))
                End If
                nodes.RemoveRange(i, j - i + 1)
                nodes.InsertRange(i, replacement)
            End While
        End Sub

        ' Rule 7. xml col.value('(/a/b)[1]', 'nvarchar(max)') (BRSMain.AdminMenu.vb:261) -> the same XPath through xmltable:
        ' (select v from xmltable('(/a/b)[1]' passing col columns v text path '.')). Like .value() this gives the
        ' node's text unescaped ("a & b"; xpath()::text would give "a &amp; b"), '' for an empty element and NULL
        ' when there is no such node.
        Private Sub RewriteXmlValue(nodes As List(Of Node))
            Dim i = 0
            While i < nodes.Count
                Dim nd = nodes(i)
                If nd.IsWord("value") AndAlso i >= 2 AndAlso nodes(i - 1).IsPunct(".") AndAlso i + 1 < nodes.Count AndAlso nodes(i + 1).Kind = TokKind.Group Then
                    Dim args = SplitCommas(nodes(i + 1).Children)
                    Dim pathArg = Trimmed(args(0))
                    Dim typeArg = If(args.Count = 2, Trimmed(args(1)), Nothing)
                    If typeArg IsNot Nothing AndAlso pathArg.Count = 1 AndAlso pathArg(0).Kind = TokKind.Str AndAlso typeArg.Count = 1 AndAlso typeArg(0).Kind = TokKind.Str Then
                        ' The column: the dotted name before ".value".
                        Dim s = i - 2
                        While s >= 2 AndAlso nodes(s - 1).IsPunct(".") AndAlso (nodes(s - 2).Kind = TokKind.Word OrElse nodes(s - 2).Kind = TokKind.QIdent)
                            s -= 2
                        End While
                        If nodes(s).Kind = TokKind.Word OrElse nodes(s).Kind = TokKind.QIdent Then
                            Dim pgType = MapType(StringValue(typeArg(0).Text))
                            Dim path = "'" & StringValue(pathArg(0).Text).Replace("'", "''") & "'"
                            Dim column = Slice(nodes, s, i - 1).ToList()
                            Dim replacement = G("select v from xmltable", G(path, " passing ", column, " columns v " & pgType & " path '.'"))
                            nodes.RemoveRange(s, i + 2 - s)
                            nodes.Insert(s, replacement)
                            i = s + 1
                            Continue While
                        End If
                    End If
                End If
                i += 1
            End While
        End Sub

        ''' <summary>The text of a '...' or N'...' literal.</summary>
        Private Function StringValue(literal As String) As String
            Dim s = literal.Substring(literal.IndexOf("'"c) + 1)
            Return s.Substring(0, s.Length - 1).Replace("''", "'")
        End Function

        ' Rules 8 to 10: cross apply, delete without from, x + ''.
        Private Sub RewriteSmallKeywords(nodes As List(Of Node))
            Dim i = -1
            While i + 1 < nodes.Count
                i += 1
                Dim nd = nodes(i)
                If nd.IsWord("cross") Then
                    Dim j = NextSig(nodes, i + 1)
                    If j >= 0 AndAlso nodes(j).IsWord("apply") Then
                        nodes(j) = New Node(TokKind.Word, "join lateral")
                    End If
                ElseIf nd.IsWord("delete") Then
                    Dim j = NextSig(nodes, i + 1)
                    If j >= 0 AndAlso Not nodes(j).IsWord("from") AndAlso (nodes(j).Kind = TokKind.Word OrElse nodes(j).Kind = TokKind.QIdent) Then
                        nodes.Insert(j, New Node(TokKind.Word, "from "))
                    End If
                ElseIf nd.IsPunct("+") Then
                    Dim j = NextSig(nodes, i + 1)
                    If j >= 0 AndAlso nodes(j).Kind = TokKind.Str AndAlso nodes(j).Text = "''" Then
                        nodes(i) = New Node(TokKind.Punct, "||")
                    End If
                ElseIf (nd.IsWord("year") OrElse nd.IsWord("month")) AndAlso i + 1 < nodes.Count AndAlso nodes(i + 1).Kind = TokKind.Group Then
                    ' 10b. year(x) <= '2026' / '': SQL Server converts the literal to int, '' to 0.
                    Dim op = NextSig(nodes, i + 2)
                    Dim j = If(op >= 0, NextSig(nodes, op + 1), -1)
                    If j >= 0 AndAlso {"=", "<>", "<", "<=", ">", ">="}.Any(Function(o) nodes(op).IsPunct(o)) AndAlso nodes(j).Kind = TokKind.Str Then
                        Dim v = StringValue(nodes(j).Text).Trim()
                        Dim number As Integer = 0
                        If v = "" OrElse Integer.TryParse(v, number) Then nodes(j) = New Node(TokKind.Num, number.ToString())
                    End If
                End If
            End While
        End Sub

        ' Rule 11. SQL Server sorts NULL as the lowest value: first when ascending, last when descending.
        Private Sub RewriteOrderBy(nodes As List(Of Node))
            Dim iOrder = FindWords(nodes, "order", "by")
            While iOrder >= 0
                Dim iBy = NextSig(nodes, iOrder + 1)
                Dim e = nodes.Count
                For m = iBy + 1 To nodes.Count - 1
                    Dim nd = nodes(m)
                    If nd.IsWord("limit") OrElse nd.IsWord("offset") OrElse nd.IsWord("for") OrElse nd.IsWord("option") OrElse
                       nd.IsWord("union") OrElse nd.IsWord("except") OrElse nd.IsWord("intersect") OrElse nd.IsPunct(";") OrElse
                       nd.IsWord("fetch") Then
                        e = m
                        Exit For
                    End If
                Next
                ' Walk the items from the end so that inserting does not move the ones still to do.
                Dim itemEnds As New List(Of Integer)
                For m = iBy + 1 To e - 1
                    If nodes(m).IsPunct(",") Then itemEnds.Add(m)
                Next
                itemEnds.Add(e)
                Dim itemStart = iBy + 1
                Dim bounds As New List(Of Tuple(Of Integer, Integer))
                For Each ie In itemEnds
                    bounds.Add(Tuple.Create(itemStart, ie))
                    itemStart = ie + 1
                Next
                Dim added = 0
                For b = bounds.Count - 1 To 0 Step -1
                    Dim a = bounds(b).Item1
                    Dim z = bounds(b).Item2
                    Dim last = PrevSig(nodes, z - 1)
                    If last < a Then Continue For
                    Dim hasNulls = False
                    For m = a To last
                        If nodes(m).IsWord("nulls") Then hasNulls = True
                    Next
                    If hasNulls Then Continue For
                    Dim ins = If(nodes(last).IsWord("desc"), " nulls last", " nulls first")
                    Dim toInsert = Parse(ins)
                    nodes.InsertRange(last + 1, toInsert)
                    added += toInsert.Count
                Next
                iOrder = FindWords(nodes, "order", "by", e + added)
            End While
        End Sub

        ' Rule 13. FUebersichtBrandschutzEintraege.vb LoadDaten: a UNION of seven branches with NULL or '' in columns
        ' that other branches fill (doc.DocID int, MeldeDatum datetime, t_fm_termine.ZuID int, ...). SQL Server types
        ' each column from all branches; PostgreSQL pairs the branches from the left, so NULL and NULL become text
        ' and a later int or date fails ('' is read as an int at once). Such a NULL or '' gets the column's type:
        ' (select <the first branch's expression> <that branch's from clause> limit 0), a NULL of that type.
        Private Sub RewriteUnionNulls(nodes As List(Of Node))
            If FindWord(nodes, "union") < 0 Then Return
            Dim lists As New List(Of List(Of List(Of Node)))
            Dim froms As New List(Of List(Of Node))
            Dim iSelect = FindWord(nodes, "select")
            While iSelect >= 0
                Dim iFrom = FindWord(nodes, "from", iSelect + 1)
                If iFrom < 0 Then Return
                Dim iEnd = iFrom + 1
                While iEnd < nodes.Count AndAlso Not (nodes(iEnd).IsWord("where") OrElse nodes(iEnd).IsWord("group") OrElse nodes(iEnd).IsWord("order") OrElse nodes(iEnd).IsWord("union"))
                    iEnd += 1
                End While
                lists.Add(SplitCommas(Slice(nodes, iSelect + 1, iFrom)))
                froms.Add(Slice(nodes, iFrom, iEnd))
                Dim iUnion = FindWord(nodes, "union", iFrom)
                iSelect = If(iUnion < 0, -1, FindWord(nodes, "select", iUnion))
            End While
            If lists.Count < 3 OrElse lists.Any(Function(l) l.Count <> lists(0).Count) Then Return
            For p = 0 To lists(0).Count - 1
                Dim items = lists.Select(Function(l) Trimmed(l(p))).ToList()
                Dim k = items.FindIndex(Function(t) t.Count > 0 AndAlso Not (t(0).Kind = TokKind.Str OrElse t(0).Kind = TokKind.Num OrElse t(0).IsWord("null")))
                If k < 0 Then Continue For
                Dim iAs = FindWord(items(k), "as")
                Dim source = If(iAs < 0, items(k), Slice(items(k), 0, iAs))
                For Each t In items
                    If t.Count = 0 OrElse Not (t(0).IsWord("null") OrElse (t(0).Kind = TokKind.Str AndAlso t(0).Text = "''")) Then Continue For
                    If t.Count > 1 AndAlso Not t(NextSig(t, 1)).IsWord("as") Then Continue For
                    Dim typed = G("select ", Clone(source), " ", Clone(froms(k)), " limit 0")
                    t(0).Kind = TokKind.Group
                    t(0).Text = Nothing
                    t(0).Children = typed.Children
                Next
            Next
        End Sub

#End Region

    End Module

End Namespace
