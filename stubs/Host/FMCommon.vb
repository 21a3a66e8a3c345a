' Stand-in for the host's common helpers (TORTERIO.BLL.FMCommon): grid columns, dates, persons, lookups.
Imports TORTERIO.XMLStructure

Namespace TORTERIO.BLL

    Public Enum Enum_ModulUnterscheidung
        Allgemein = 0
        BSK = 1
    End Enum

    Public Enum EnumRueckgabeNumericOrString
        NurNumeric = 0
        NurString = 1
    End Enum

    Public Class FMCommon

        Private Shared Sub AddColumn(dg As DataGridView, col As DataGridViewColumn, name As String, header As String, dataProperty As String, width As Integer,
                                     autoSize As DataGridViewAutoSizeColumnsMode, onlyRead As Boolean, visible As Boolean)
            col.Name = name
            col.HeaderText = header
            col.DataPropertyName = dataProperty
            col.Width = width
            col.AutoSizeMode = CType(autoSize, DataGridViewAutoSizeColumnMode)
            ' A column that fills the rest of the grid keeps its width as its least (else it shrinks to 5 pixels).
            If col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Then col.MinimumWidth = Math.Max(2, width)
            col.ReadOnly = onlyRead
            col.Visible = visible
            dg.Columns.Add(col)
        End Sub

        Public Shared Sub AddTextboxColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, maxLength As Integer, width As Integer,
                                               Optional autoSize As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyRead As Boolean = False,
                                               Optional visible As Boolean = True, Optional format As String = "", Optional alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft,
                                               Optional font As Font = Nothing)
            Dim col As New DataGridViewTextBoxColumn With {.MaxInputLength = Math.Max(1, maxLength)}
            If format <> "" Then col.DefaultCellStyle.Format = format
            col.DefaultCellStyle.Alignment = alignment
            If font IsNot Nothing Then col.DefaultCellStyle.Font = font
            AddColumn(dg, col, name, header, dataProperty, width, autoSize, onlyRead, visible)
        End Sub

        Public Shared Sub AddCheckboxColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer,
                                                Optional autoSize As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyRead As Boolean = False,
                                                Optional visible As Boolean = True, Optional threeState As Boolean = False)
            AddColumn(dg, New DataGridViewCheckBoxColumn With {.ThreeState = threeState}, name, header, dataProperty, width, autoSize, onlyRead, visible)
        End Sub

        Public Shared Sub AddCmbBoxColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer, dataSource As Object, displayMember As String, valueMember As String,
                                              Optional autoSize As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyRead As Boolean = False,
                                              Optional visible As Boolean = True, Optional format As String = "", Optional alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet)
            Dim col As New TORTERIO.GridComboBoxColumn With {.DataSource = dataSource, .DisplayMember = displayMember, .ValueMember = valueMember}
            If format <> "" Then col.DefaultCellStyle.Format = format
            col.DefaultCellStyle.Alignment = alignment
            AddColumn(dg, col, name, header, dataProperty, width, autoSize, onlyRead, visible)
        End Sub

        Public Shared Sub AddDatumColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer,
                                             Optional autoSize As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyRead As Boolean = False,
                                             Optional visible As Boolean = True, Optional format As String = "", Optional alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft)
            Dim col As New DataGridViewTextBoxColumn
            col.DefaultCellStyle.Format = If(format = "", "d", format)
            col.DefaultCellStyle.Alignment = alignment
            AddColumn(dg, col, name, header, dataProperty, width, autoSize, onlyRead, visible)
        End Sub

        Public Shared Sub AddLinkColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer,
                                            Optional autoSize As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyRead As Boolean = False,
                                            Optional visible As Boolean = True)
            AddColumn(dg, New TORTERIO.TORTERIO_LinkColumn, name, header, dataProperty, width, autoSize, onlyRead, visible)
        End Sub

        Public Shared Sub AddImageColumnToDG(dg As DataGridView, name As String, image As Image, width As Integer, Optional header As String = Nothing)
            AddColumn(dg, New DataGridViewImageColumn With {.Image = image}, name, If(header, ""), "", width, DataGridViewAutoSizeColumnsMode.None, True, True)
        End Sub

        ''' <summary>An image column "colDelete"; callers react to clicks in it.</summary>
        Public Shared Sub AddDeleteColumnToDG(dg As DataGridView)
            AddImageColumnToDG(dg, "colDelete", SystemIcons.Error.ToBitmap(), 30)
        End Sub

        ''' <summary>An image column "colEdit"; callers react to clicks in it.</summary>
        Public Shared Sub AddEditColumnToDG(dg As DataGridView)
            AddImageColumnToDG(dg, "colEdit", SystemIcons.Information.ToBitmap(), 30)
        End Sub

        Public Shared Function CheckDBNull(Of T)(value As Object, defaultValue As T) As T
            If value Is Nothing OrElse value Is DBNull.Value Then Return defaultValue
            Return CType(value, T)
        End Function

        ''' <summary>A date from its 14-digit text yyyyMMddHHmmss; empty text gives Nothing.</summary>
        Public Shared Function FromX14Date(value As String) As DateTime?
            If String.IsNullOrEmpty(value) Then Return Nothing
            Return DateTime.ParseExact(value.PadRight(14, "0"c).Substring(0, 14), "yyyyMMddHHmmss", Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Shared Function ToX14Date(value As DateTime) As String
            Return value.ToString("yyyyMMddHHmmss", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>As ToX14Date; Nothing, DBNull and empty text give "".</summary>
        Public Shared Function ToX14DateNulled(value As Object) As String
            If value Is Nothing OrElse value Is DBNull.Value OrElse value.ToString() = "" Then Return ""
            Return ToX14Date(CDate(value))
        End Function

        Private Shared Function Person(ds As TORTERIODataSource, pnr As String) As DataRow
            Return FMPerson.GetPersonErweitertByPNR(ds, pnr.Trim().TrimEnd(";"c))
        End Function

        Public Shared Function GetEmailFromPNR(ds As TORTERIODataSource, pnr As String, onlyFirst As Boolean, defaultValue As String) As String
            Dim mails As New List(Of String)
            For Each p As String In pnr.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim row As DataRow = Person(ds, p)
                If row IsNot Nothing AndAlso row("email").ToString() <> "" Then mails.Add(row("email").ToString())
                If onlyFirst AndAlso mails.Count > 0 Then Exit For
            Next
            Return If(mails.Count = 0, defaultValue, String.Join(";", mails))
        End Function

        Public Shared Function GetIdentFromPNR(ds As TORTERIODataSource, pnr As String) As String
            Dim row As DataRow = Person(ds, pnr)
            Return If(row Is Nothing, "", row("ident").ToString())
        End Function

        ''' <summary>The idents of a ";"-list of PNRs, as a ";"-list.</summary>
        Public Shared Function GetIdentsFromPNRs(ds As TORTERIODataSource, pnrs As String) As String
            Return String.Join(";", pnrs.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(p) GetIdentFromPNR(ds, p)))
        End Function

        Public Shared Function GetLookup(ds As TORTERIODataSource, bereich As String, subBereich As String, name As String) As DataTable
            Return ds.RunQuery("select id, display_name, value_str, value_int from t_fm_lookup where bereich = @b and subbereich = @s and name = @n order by sortierung, display_name",
                               ds.GetNewParameter("@b", bereich), ds.GetNewParameter("@s", subBereich), ds.GetNewParameter("@n", name))
        End Function

        Public Shared Function GetMaxAutoIDFromTable(ds As TORTERIODataSource, table As String, column As String) As Integer
            Dim v As Object = ds.GetValue("select max(" & column & ") from " & table)
            Return If(v Is Nothing, 0, CInt(v))
        End Function

        ''' <summary>Telephone directory data of an employee (klappe, hauptnrbez, email).</summary>
        Public Shared Function GetMitarbeiterDaten(ds As TORTERIODataSource, pnr As String) As DataTable
            Return ds.RunQuery("select * from t_telvz_vwmitarbeitererw where id = @pnr", ds.GetNewParameter("@pnr", pnr))
        End Function

        Public Shared Function ImageFromBuffer(buffer As Byte()) As Image
            Using ms As New IO.MemoryStream(buffer)
                Return New Bitmap(Image.FromStream(ms))
            End Using
        End Function

        Public Shared Function ResizeImage(image As Image, size As Size, keepAspect As Boolean) As Image
            Dim w As Integer = size.Width, h As Integer = size.Height
            If keepAspect Then
                Dim f As Double = Math.Min(size.Width / image.Width, size.Height / image.Height)
                w = Math.Max(1, CInt(image.Width * f))
                h = Math.Max(1, CInt(image.Height * f))
            End If
            Return New Bitmap(image, w, h)
        End Function

        ''' <summary>Writes one entry of the host's change history (t_fm_changetracking).</summary>
        Public Shared Sub InsertIntoHistory(ds As TORTERIODataSource, bereich As String, aktion As String, titel As String, text As String, userId As Integer)
            Dim iu As New InsertUpateManager(ds, "t_fm_changetracking")
            iu.AddDataParameter("username", userId & "@" & bereich)
            iu.AddDataParameter("tablename", titel)
            iu.AddDataParameter("type", "U")
            iu.AddDataParameter("fieldname", aktion)
            iu.AddDataParameter("newvalue", text)
            iu.AddDataParameter("updatedate", Now)
            iu.PerformInsert()
        End Sub

        ''' <summary>Puts a first row "choose nothing" into a combo's table: value -1, display text.</summary>
        Public Shared Sub InsertLeerzeileToDatatable(dt As DataTable, valueColumn As String, displayColumn As String, text As String)
            Dim row As DataRow = dt.NewRow()
            row(valueColumn) = If(dt.Columns(valueColumn).DataType Is GetType(String), CObj("-1"), -1)
            row(displayColumn) = text
            dt.Rows.InsertAt(row, 0)
        End Sub

        ''' <summary>Minutes as "h:mm", with " h" when withUnit.</summary>
        Public Shared Function minToTime(minutes As Single, withUnit As Boolean) As String
            Dim total As Integer = CInt(Math.Round(minutes))
            Return String.Format("{0}:{1:00}", total \ 60, total Mod 60) & If(withUnit, " h", "")
        End Function
    End Class

End Namespace
