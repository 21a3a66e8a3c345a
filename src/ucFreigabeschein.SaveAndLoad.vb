' Saves the fire-protection release form in this control to the database and loads a stored one
' back into its controls. Speichern reads radio buttons, date pickers and grids, turns them into
' codes and nullable times, and writes the main record through Dblayer. It then writes the
' follow-up check rows and measure rows held in m_dt and m_dtMassnahmen. LoadDaten does the
' reverse for m_FreigabescheinId and also fills the detector and measure pick lists. Both rely on
' the same code values and on TrimSecounds, so a form saved and reloaded shows the same choices
' with seconds dropped.
Imports TORTERIO.RKVView.CommonUIControls.Tools

Partial Public Class ucFreigabeschein
    Inherits UserControl

    ''' <summary>
    ''' Runs only after the user confirms, and only when Auftraggeber, Arbeitsbereich and Arbeitsort
    ''' all have text. When it succeeds it leaves m_FreigabescheinId set, so any later save of the
    ''' same form updates that record instead of adding a new one.
    ''' </summary>
    Private Sub Speichern()

        Dim dMeldung As String
        dMeldung = "Wollen Sie den Freigabeschein wirklich "

        ' An existing ID means the prompt asks to save, and no ID means it asks to add. The same
        ' HasValue test decides whether a new ID is fetched after the write.
        If m_FreigabescheinId.HasValue Then
            dMeldung += "speichern"
        Else
            dMeldung += "hinzufügen"
        End If

        ' All three text checks are evaluated. If any field is empty, nothing is written and only
        ' the information message is shown.
        If (tbAuftraggeber.Text <> String.Empty And tbArbeitsbereich.Text <> String.Empty And tbArbeitsort.Text <> String.Empty) Then
            If MsgBox(dMeldung & "?", vbYesNo + vbQuestion) = vbYes Then

                ' Brandschutzmaßnahmen (bis jetzt nicht verwendet/ leeren String)
                Dim sBrandschutzmassnahmen As String = ""

                'Art
                Dim iArt As Integer
                ' Free text is only kept for the "other activity" choice (6). If no Art button is
                ' checked, iArt stays 0 and the text becomes Nothing. LoadDaten then shows no Art
                ' button checked.
                Dim sArtTaetigkeit As String = ""

                If rbSchweissen.Checked Then 'Schweißen
                    iArt = 1
                ElseIf rbTrennschleifen.Checked Then 'Trennschleifen
                    iArt = 2
                ElseIf rbSchneiden.Checked Then ' Schneiden
                    iArt = 3
                ElseIf rbFlammloeten.Checked Then ' Flammlöten
                    iArt = 4
                ElseIf rbFolienschrumpfen.Checked Then ' Folienschrumpfen
                    iArt = 5
                ElseIf rbTaetigkeit.Checked Then ' Sonstige Tätigkeit
                    iArt = 6
                    sArtTaetigkeit = tbArtTaetigkeit.Text
                Else
                    sArtTaetigkeit = Nothing
                End If

                ' Brandrisiko
                Dim iBrandrisiko As Integer
                ' Codes 0 to 3 must match the reverse mapping in LoadDaten. If no button is
                ' checked, iBrandrisiko keeps its default 0, which reloads as "kein Risiko".
                If rbKeinRisiko.Checked Then  'kein Brandrisiko
                    iBrandrisiko = 0
                ElseIf rbGeringesRisiko.Checked Then ' geringes Brandrisiko
                    iBrandrisiko = 1
                ElseIf rbMittleresRisiko.Checked Then ' mittleres Brandrisiko
                    iBrandrisiko = 2
                ElseIf rbHohesRisiko.Checked Then ' hohes Brandrisiko
                    iBrandrisiko = 3
                End If

                ' BrandsicherheitswacheGruppe
                Dim iBrandsicherheitswacheGruppe As Integer
                ' Same 0 to 3 scheme as LoadDaten. Unchecked falls back to 0, which reloads as
                ' "keine Brandwache".
                If rbKeineBrandWache.Checked Then  ' keine
                    iBrandsicherheitswacheGruppe = 0
                ElseIf rbArbeitsgruppe.Checked Then ' durch Arbeitergruppe
                    iBrandsicherheitswacheGruppe = 1
                ElseIf rbBetrieb.Checked Then ' durch Betrieb
                    iBrandsicherheitswacheGruppe = 2
                ElseIf rbFeuerwehr.Checked Then ' durch Feuerwehr
                    iBrandsicherheitswacheGruppe = 3
                End If

                ' BrandsicherheitswacheZeit
                Dim iBrandsicherheitswacheZeit As Integer = 0
                ' Code 0 is both the default and the "nicht zeitweise" choice, so an unchecked
                ' group and that choice are stored the same way.
                If rbStaendigAnwesend.Checked Then
                    iBrandsicherheitswacheZeit = 1
                ElseIf rbZeitweiseAnwesend.Checked Then
                    iBrandsicherheitswacheZeit = 2
                ElseIf rbNichtZeitweise.Checked Then
                    iBrandsicherheitswacheZeit = 0
                End If

                'Meldergruppe
                Dim sMelderBedienungsgruppen As String = ""
                ' Joins the colMelder value of every grid row, each followed by ";". Two rows A
                ' and B give "A;B;". LoadDaten splits on ";" and drops the empty piece after the
                ' last separator.
                For Each grow As Object In dgMeldergruppe.Rows
                    sMelderBedienungsgruppen = sMelderBedienungsgruppen & grow.Cells("colMelder").Value & ";"
                Next

                'Freigabe von
                Dim dtFreigabeVon As Date?
                ' Each unchecked picker is stored as Nothing (null) rather than its displayed
                ' value.
                If dtpBeginnBis.Checked = False Then
                    dtFreigabeVon = Nothing
                Else
                    dtFreigabeVon = TrimSecounds(dtpBeginnBis.Value)
                End If

                ' StartDatum
                Dim dtStartDatum As Date?
                ' Takes the day from dtpBeginnDatum and the hour and minute from dtpBeginnVon. It
                ' is null if either picker is unchecked.
                If dtpBeginnDatum.Checked = False Or dtpBeginnVon.Checked = False Then
                    dtStartDatum = Nothing
                Else
                    dtStartDatum = TrimSecounds(dtpBeginnDatum.Value, dtpBeginnVon.Value)
                End If

                Dim dtKontrollorganDatumUhrzeit As Date?
                ' Same split as the start date: the day comes from the date picker and the clock
                ' time from the time picker. LoadDaten fills both pickers from this one stored
                ' value.
                If dtpKontrollorganDatum.Checked = False Or dtpKontrollorganUhrzeit.Checked = False Then
                    dtKontrollorganDatumUhrzeit = Nothing
                Else
                    dtKontrollorganDatumUhrzeit = TrimSecounds(dtpKontrollorganDatum.Value, dtpKontrollorganUhrzeit.Value)
                End If

                ' StartDatumVon
                Dim dtStartDatumVon As Date?
                If dtpBeginnVon.Checked = False Then
                    dtStartDatumVon = Nothing
                Else
                    dtStartDatumVon = TrimSecounds(dtpBeginnVon.Value)
                End If

                ' EndDatum
                Dim dtEndDatum As Date?
                If dtpEndVon.Checked = False Then
                    dtEndDatum = Nothing
                Else
                    dtEndDatum = TrimSecounds(dtpEndVon.Value)
                End If

                ' EndDatumBis
                Dim dtEndDatumBis As Date?
                If dtpEndBis.Checked = False Then
                    dtEndDatumBis = Nothing
                Else
                    dtEndDatumBis = TrimSecounds(dtpEndBis.Value)
                End If

                ' früher: QPVON
                Dim dtStartDatumBis As Date? = Nothing
                If dtpBeginnDatum.Checked = False Then
                    dtStartDatumBis = Nothing
                Else
                    dtStartDatumBis = TrimSecounds(dtpBeginnDatum.Value)
                End If

                ' früher: QPBIS
                Dim dtEndDatumVon As Date? = Nothing
                If dtpEndDatum.Checked = False Then
                    dtEndDatumVon = Nothing
                Else
                    dtEndDatumVon = TrimSecounds(dtpEndDatum.Value)
                End If

                ' The call below passes the Tag of the name and company boxes, which holds the key
                ' that LoadDaten restores from the non-"Text" columns, while the Text stays
                ' display-only. The time values are passed in the positions the call expects,
                ' which do not follow the local variable names one to one.
                Dim bKontrollorgan As Boolean = rbKontrollorganJa.Checked
                ' In Datenbank sichern
                Dblayer.InsertUpdateBrandschutzFreigabeschein(m_ds, m_FreigabescheinId, m_UID, m_FreigabescheinReference,
                                                                  tbAuftraggeber.Tag, tbArbeitsort.Text,
                                                                  tbArbeitsbereich.Text, iArt, sArtTaetigkeit, dtStartDatumBis, dtStartDatumVon, dtFreigabeVon, dtEndDatumVon,
                                                                  dtEndDatum, dtEndDatumBis, tbFirmaDurchfuehrenden.Tag, tbFirmaDurchfuehrendenEigen.Text,
                                                                  tbDurchfuehrender.Tag, tbDurchfuehrenderEigen.Text, iBrandrisiko, iBrandsicherheitswacheGruppe, iBrandsicherheitswacheZeit,
                                                                  tbBrandrisikoName.Tag, sBrandschutzmassnahmen, dtStartDatum, sMelderBedienungsgruppen, tbFreigabeName.Tag,
                                                                  bKontrollorgan, tbKontrollorganName.Tag, dtKontrollorganDatumUhrzeit, Convert.ToInt32(nudNachkontrolleStunden.Value))

                ' Wenn neu : Anhand der Daten die ID einholen
                If m_FreigabescheinId.HasValue = False Then
                    ' After an insert, the new ID is read back. It has to be set before the loops
                    ' below, because they use m_FreigabescheinId.Value and would fail on an empty
                    ' ID.
                    m_FreigabescheinId = Dblayer.GetFreigabescheinID(m_ds)
                    lID.Text = "Freigabschein Nr.: " & m_FreigabescheinId.ToString()
                End If

                ' m_dt is Nothing unless LoadDaten found follow-up checks or rows were supplied
                ' elsewhere. In that case this step is skipped.
                If Not m_dt Is Nothing Then
                    'Nachkontrolle
                    For Each dr As DataRow In m_dt.Rows
                        If m_copyFreigabeschein Then
                            ' For a copy, every row is written under the new ID together with its
                            ' AutoID. When not copying, only rows in the Modified state are sent.
                            Dblayer.InsertUpdateBrandschutzFreigabescheinNachkontrolle(m_ds, m_FreigabescheinId.Value, m_UID, dr("AutoID"), dr("Datum"), dr("PNR"), dr("Kommentar"))
                        Else
                            If dr.RowState = DataRowState.Modified Then
                                Dblayer.InsertUpdateBrandschutzFreigabescheinNachkontrolle(m_ds, m_FreigabescheinId.Value, m_UID, dr("AutoID"), dr("Datum"), dr("PNR"), dr("Kommentar"))
                            End If
                        End If
                    Next
                End If

                If Not m_dtMassnahmen Is Nothing Then
                    For Each dr As DataRow In m_dtMassnahmen.Rows
                        ' This uses the same rule as the follow-up checks: all rows for a copy (as
                        ' new rows, so the original keeps its own), only Modified rows otherwise.
                        If m_copyFreigabeschein Then
                            ' The ID argument is Nothing for a copy and dr("ID") otherwise. This
                            ' is how the call tells a new row apart from an update.
                            Dblayer.InsertUpdateBrandschutzFreigabescheinMassnahmen(m_ds, m_FreigabescheinId.Value, m_UID, Nothing, dr("LookUpID"))
                        Else
                            If dr.RowState = DataRowState.Modified Then
                                Dblayer.InsertUpdateBrandschutzFreigabescheinMassnahmen(m_ds, m_FreigabescheinId.Value, m_UID, dr("ID"), dr("LookUpID"))
                            End If
                        End If
                    Next
                End If

                ' Disabling the button and clearing the copy flag means a repeat save of this form
                ' follows the plain update rules above.
                bSpeichern.Enabled = False
                m_copyFreigabeschein = False
            End If

        Else
            ' The data stays unsaved and the button keeps its state, so the user can fill the
            ' fields and try again.
            MsgBox("Arbeitsort, Arbeitsbereich und Auftraggeber müssen ausgefüllt werden.", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Sekunden abschneiden
    ''' </summary>
    ''' <param name="dateVal"></param>
    ''' <returns></returns>
    Private Function TrimSecounds(dateVal As DateTime) As DateTime
        ' Uses the same value as both date and time source. For example, 14:37:52.5 on a day
        ' becomes 14:37:00 on that same day.
        Return TrimSecounds(dateVal, dateVal)
    End Function

    ''' <summary>
    ''' Sekunden abschneiden
    ''' </summary>
    ''' <param name="dateVal"></param>
    ''' <returns></returns>
    Private Function TrimSecounds(dateVal As DateTime, timeVal As DateTime) As DateTime
        ' Builds a new value from the year, month and day of dateVal and the hour and minute of
        ' timeVal, with seconds set to 0. The new value therefore also has no milliseconds, and
        ' the result's Kind is not carried over from the inputs.
        Return New DateTime(dateVal.Year, dateVal.Month, dateVal.Day, timeVal.Hour, timeVal.Minute, 0)
    End Function

    ''' <summary>
    ''' Fields are only filled when m_FreigabescheinId has a value. The detector and measure pick
    ''' lists are loaded in every case, so a new form still has its choices.
    ''' </summary>
    Private Sub LoadDaten()

        Dim dt As DataTable

        If m_FreigabescheinId.HasValue Then
            dt = Dblayer.GetFreigabeschein(m_ds, m_FreigabescheinId.Value)

            ' Controls are only filled when exactly one row comes back. With zero or several rows,
            ' they keep whatever they held before.
            If dt.Rows.Count = 1 Then
                For Each dr As Object In dt.Rows
                    Dim iArt As Integer = 0
                    lID.Text = "Freigabeschein NR.: " & dr("AutoID").ToString()
                    tbAuftraggeber.Text = dr("AuftraggeberText").ToString()
                    tbAuftraggeber.Tag = dr("Auftraggeber").ToString()
                    tbArbeitsbereich.Text = dr("Arbeitsbereich").ToString()
                    tbArbeitsort.Text = dr("Arbeitsort").ToString()

                    Dim aBrandschutzmassnahmen As String() = dr("Brandschutzmassnahmen").ToString.Split(";")

                    ' A null Art leaves iArt at 0, which matches no branch below, so no Art button
                    ' gets checked.
                    If Not IsDBNull(dr("Art")) Then
                        iArt = CInt(dr("Art"))
                    End If

                    If iArt = 3 Then
                        rbSchneiden.Checked = True
                    ElseIf iArt = 4 Then
                        rbFlammloeten.Checked = True
                    ElseIf iArt = 5 Then
                        rbFolienschrumpfen.Checked = True
                    ElseIf iArt = 1 Then
                        rbSchweissen.Checked = True
                    ElseIf iArt = 2 Then
                        rbTrennschleifen.Checked = True
                    ElseIf iArt = 6 Then
                        rbTaetigkeit.Checked = True
                        tbArtTaetigkeit.Text = dr("Taetigkeit").ToString()
                    End If

                    ' Null codes become 0, so a missing risk value shows as "kein Risiko".
                    Dim iBrandrisiko As Integer = 0
                    If Not IsDBNull(dr("Brandrisiko")) Then
                        iBrandrisiko = CInt(dr("Brandrisiko"))
                    End If
                    If iBrandrisiko = 0 Then
                        rbKeinRisiko.Checked = True
                    ElseIf iBrandrisiko = 1 Then
                        rbGeringesRisiko.Checked = True
                    ElseIf iBrandrisiko = 2 Then
                        rbMittleresRisiko.Checked = True
                    ElseIf iBrandrisiko = 3 Then
                        rbHohesRisiko.Checked = True
                    End If


                    Dim iBrandsicherheitswacheGruppe As Integer = 0
                    If Not IsDBNull(dr("BrandsicherheitswacheGruppe")) Then
                        iBrandsicherheitswacheGruppe = CInt(dr("BrandsicherheitswacheGruppe"))
                    End If
                    If iBrandsicherheitswacheGruppe = 0 Then
                        rbKeineBrandWache.Checked = True
                    ElseIf iBrandsicherheitswacheGruppe = 1 Then
                        rbArbeitsgruppe.Checked = True
                    ElseIf iBrandsicherheitswacheGruppe = 2 Then
                        rbBetrieb.Checked = True
                    ElseIf iBrandsicherheitswacheGruppe = 3 Then
                        rbFeuerwehr.Checked = True
                    End If

                    ' A null value becomes 0 and checks "nicht zeitweise", matching how Speichern
                    ' treats an unchecked group.
                    Dim iBrandsicherheitswacheZeit As Integer = If(IsDBNull(dr("BrandsicherheitswacheZeit")), 0, CInt(dr("BrandsicherheitswacheZeit")))
                    If CInt(iBrandsicherheitswacheZeit) = 1 Then
                        rbStaendigAnwesend.Checked = True
                    ElseIf CInt(iBrandsicherheitswacheZeit) = 2 Then
                        rbZeitweiseAnwesend.Checked = True
                    ElseIf CInt(iBrandsicherheitswacheZeit) = 0 Then
                        rbNichtZeitweise.Checked = True
                    End If


                    If CBool(dr("Kontrollorgan")) Then
                        rbKontrollorganJa.Checked = True
                        tbKontrollorganName.Text = dr("KontrollorganNameText").ToString()
                        tbKontrollorganName.Tag = dr("KontrollorganName").ToString()
                        If Not IsDBNull(dr("KontrollorganDatum")) Then
                            dtpKontrollorganDatum.Checked = True
                            dtpKontrollorganUhrzeit.Checked = True
                            ' The single stored value fills both pickers. Speichern rebuilds it
                            ' from the date of one picker and the time of the other.
                            dtpKontrollorganDatum.Value = TrimSecounds(CDate(dr("KontrollorganDatum")))
                            dtpKontrollorganUhrzeit.Value = TrimSecounds(CDate(dr("KontrollorganDatum")))
                        End If
                    Else
                        ' The flag is True only while the "Nein" button is being set, and is reset
                        ' straight after. Any code that checks it during that change can tell this
                        ' programmatic change apart from a user click.
                        skipConfirmation = True
                        rbKontrollorganNein.Checked = True
                        skipConfirmation = False
                    End If

                    'BrandrisikoPerson
                    tbBrandrisikoName.Text = dr("BrandsicherheitswacheNameText").ToString()
                    tbBrandrisikoName.Tag = dr("BrandsicherheitswacheName").ToString()

                    tbDurchfuehrenderEigen.Text = dr("EigenNameVerantDurchfuehrenden").ToString()
                    tbDurchfuehrender.Text = dr("NameVerantDurchfuehrendenText").ToString()
                    tbDurchfuehrender.Tag = dr("NameVerantDurchfuehrenden").ToString()

                    'FirmaDurchfuehrenden
                    tbFirmaDurchfuehrendenEigen.Text = dr("EigenFirmaDurchfuehrenden").ToString()
                    tbFirmaDurchfuehrenden.Text = dr("FirmaDurchfuehrendenText").ToString()
                    tbFirmaDurchfuehrenden.Tag = dr("FirmaDurchfuehrenden").ToString()

                    ' Freigabe Name
                    tbFreigabeName.Text = dr("FreigabeNameText").ToString()
                    tbFreigabeName.Tag = dr("FreigabeName").ToString()
                    ' The phone field is looked up from the release person's key in Tag. It must
                    ' run after the Tag is assigned on the line above.
                    tbTelefonnummer.Text = TORTERIO.BLL.FMPerson.SelectKlappeFromPNR(m_ds, tbFreigabeName.Tag, True)


                    'Startdatum
                    If Not IsDBNull(dr("StartDatum")) Then
                        dtpBeginnDatum.Checked = True
                        dtpBeginnDatum.Value = TrimSecounds(CDate(dr("StartDatum")))
                        ' The validity date picker starts from the stored start date.
                        dtpFreigabeGiltBisDatum.Value = TrimSecounds(CDate(dr("StartDatum")))
                    End If

                    'StartDatumBis
                    If Not IsDBNull(dr("StartDatumBis")) Then
                        dtpBeginnBis.Checked = True
                        dtpBeginnBis.Value = TrimSecounds(CDate(dr("StartDatumBis")))
                    End If

                    If Not IsDBNull(dr("StartDatumVon")) Then
                        dtpBeginnVon.Checked = True
                        dtpBeginnVon.Value = TrimSecounds(CDate(dr("StartDatumVon")))
                        ' The validity time comes from EndDatumBis if present, otherwise from
                        ' StartDatumBis. It is only set when StartDatumVon is not null.
                        If Not IsDBNull(dr("EndDatumBis")) Then
                            dtpFreigabeGiltBisUhrzeit.Value = TrimSecounds(CDate(dr("EndDatumBis")))
                        Else
                            If Not IsDBNull(dr("StartDatumBis")) Then
                                dtpFreigabeGiltBisUhrzeit.Value = TrimSecounds(CDate(dr("StartDatumBis")))
                            End If
                        End If
                    End If

                    'EndDatum
                    If Not IsDBNull(dr("EndDatum")) Then
                        dtpEndDatum.Checked = True
                        dtpEndDatum.Value = TrimSecounds(CDate(dr("EndDatum")))
                        ' When no start date is stored, the unchecked start picker still shows the
                        ' end date as its value. It is not saved, because Speichern ignores
                        ' unchecked pickers.
                        If Not dtpBeginnDatum.Checked Then
                            dtpBeginnDatum.Value = dtpEndDatum.Value
                        End If
                    End If

                    ' EndDatumVon
                    If Not IsDBNull(dr("EndDatumVon")) Then
                        dtpEndVon.Checked = True
                        dtpEndVon.Value = TrimSecounds(CDate(dr("EndDatumVon")))
                    End If

                    'EndDatumBis
                    If Not IsDBNull(dr("EndDatumBis")) Then
                        dtpEndBis.Checked = True
                        dtpEndBis.Value = TrimSecounds(CDate(dr("EndDatumBis")))
                    End If

                    'Meldergruppen
                    Dim aMelderBedienungsgruppen As String() = dr("MelderBedienungsgruppen").ToString.Split(";")

                    ' Skips the empty entry left by the trailing ";" from Speichern. For example,
                    ' "A;B;" yields only rows A and B.
                    For Each sMelder As String In aMelderBedienungsgruppen
                        If sMelder <> String.Empty Then
                            dgMeldergruppe.Rows().Add(sMelder.ToString())
                        End If
                    Next

                    ' For a copy, the follow-up hours are not taken from the source record, so the
                    ' picker keeps its current value.
                    If Not m_copyFreigabeschein Then
                        'NachkontrolleStunden
                        nudNachkontrolleStunden.Value = dr("NachkontrolleDauer")
                    End If

                Next
            End If

            ' Nachkontrolle laden
            If Not m_copyFreigabeschein Then
                ' Follow-up checks are only loaded when not copying. m_dt is replaced only when
                ' rows exist, otherwise it keeps its previous value.
                dt = Dblayer.GetNachkontrolle(m_ds, m_FreigabescheinId.Value)
                If dt.Rows.Count > 0 Then
                    m_dt = dt
                    dgNachkontrolle.DataSource = m_dt
                    DataGridViewServiceProvider.Fill(dgNachkontrolle, m_dt)
                End If
            End If

            ' Massnhamenliste laden
            dt = Dblayer.GetMassnahmen(m_ds, m_FreigabescheinId.Value)
            ' Measures load for copies too. Speichern then writes each of them again with a
            ' Nothing ID under the copy's new ID.
            If dt.Rows.Count > 0 Then
                m_dtMassnahmen = dt
                dgMassnahmen.DataSource = m_dtMassnahmen
                DataGridViewServiceProvider.Fill(dgMassnahmen, m_dtMassnahmen)
            End If

        End If

        'Melderbedienungsgruppen laden
        dt = Dblayer.GetMelder(m_ds, m_FreigabescheinReference)
        If dt.Rows.Count > 0 Then
            For Each dr As Object In dt.Rows
                cmsMelderComboBox.Items.Add(dr("MelderNr"))
            Next
        End If

        'Massnahmen laden
        dt = Dblayer.GetAlleMassnahmen(m_ds, "Brandschutzbuch", "Freigabeschein", "Massnahmen")
        ' DisplayMember shows DISPLAY_NAME while ValueMember keeps the ID. Assigning the control's
        ' BindingContext gives the combo box hosted in the menu a binding context, so the data
        ' source can populate its items.
        cmsMassnahmenComboBox.ComboBox.DataSource = dt
        cmsMassnahmenComboBox.ComboBox.DisplayMember = "DISPLAY_NAME"
        cmsMassnahmenComboBox.ComboBox.ValueMember = "ID"
        cmsMassnahmenComboBox.ComboBox.BindingContext = Me.BindingContext



        'Speichern button deaktivieren
        bSpeichern.Enabled = False
    End Sub


    ''' <summary>
    ''' Any exception from Speichern, including from the database calls, is shown together with its
    ''' message. In that case the lines that disable the button and clear the copy flag are never
    ''' reached.
    ''' </summary>
    Private Sub bSpeichern_Click(sender As Object, e As EventArgs) Handles bSpeichern.Click
        Try
            Speichern()
        Catch ex As Exception
            MsgBox("Fehler beim Speichern." & ex.Message)
        End Try
    End Sub

End Class
