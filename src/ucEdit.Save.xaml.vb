Imports System.Windows.Controls.Primitives
Imports TORTERIO.BLL
Imports TORTERIO.Localization
Imports TORTERIO.Model
Imports TORTERIO.Plugins.Objektmanagement.Common.Control

''' <summary>
''' Usercontrol for edit fire protection
''' </summary>
''' <remarks></remarks>
Partial Public Class ucEdit
    Inherits System.Windows.Controls.UserControl


#Region "Sichern Button"

    ''' <summary>
    ''' Writes the whole edit form back to T_Brandschutz in one UPDATE, then copies the fire
    ''' protection officer and deputy lists to t_objekt and saves the dates through TerminSave. The
    ''' outer Try catches everything, so each failure ends in a message box and cmdSave_Click's
    ''' empty Catch normally gets nothing.
    ''' </summary>
    Private Sub Speichern()
        Try
            ' When Validate returns False, nothing is written and the Else branch at the end shows
            ' the interval error. The Termin check below runs only after this passes.
            If Me.ErrWpf.Validate = True Then
                Dim TerminValidateInfo As String = Me.TerminValidate

                ' A non-empty TerminValidate text lists the invalid date entries. The user may
                ' still save, and choosing No leaves before any connection is opened.
                If TerminValidateInfo <> String.Empty Then
                    If MsgBox("Folgende Eingabe sind ungültig." & vbCrLf & TerminValidateInfo & vbCrLf & vbCrLf & "Wollen Sie trotzdem speichern?", MsgBoxStyle.Question Or MsgBoxStyle.Critical Or MsgBoxStyle.YesNo) = vbNo Then
                        Exit Sub
                    End If
                End If

                ' If OpenConnection returns False, the method ends without writing anything and
                ' without showing any message.
                If m_DataSource.OpenConnection Then
                    'ein transaktion starten
                    Dim sqlTX As System.Data.Common.DbTransaction = m_DataSource.Connection.BeginTransaction
                    'COMMANDO-OBJEKT erzeugen
                    Dim cmd As System.Data.Common.DbCommand = m_DataSource.Connection.CreateCommand
                    ' This is set only after TerminSave returns, so the success message needs
                    ' every step below to finish. Any exception leaves it False.
                    Dim gespeichert As Boolean = False
                    Try

                        Dim strSql As String = ""

                        ' All columns go into one UPDATE built by concatenation. Text values pass
                        ' through SqlText so their quotes are doubled, and check boxes are written
                        ' as the text of IsChecked, for example 'True' or 'False'. liegid and
                        ' objekt_id also come from the text boxes, so editing them moves the
                        ' record to another Liegenschaft or object.
                        strSql = "UPDATE T_Brandschutz Set liegid='" & SqlText(txtLiegID.Text) & "', objekt_id='" & SqlText(txtObjektID.Text) & "'," & vbCrLf
                        strSql = strSql & " bs_ordnung='" & chkBsordnung.IsChecked & "', bs_plan_aktuell='" & chkBsplanaktuell.IsChecked & "',bs_schulung='" & chkSchulung.IsChecked & "'," & vbCrLf
                        strSql = strSql & " bs_obj_bauweise='" & SqlText(txtBskurzebeschr.Text) & "',bs_anz_bt='" & SqlText(txtBsGebauedekom.Text) & "'," & vbCrLf
                        strSql = strSql & " BS_Blitzschutz = '" & chkBlitzschutz.IsChecked & "',BS_GefStoffe='" & chkbrandodgefaehr.IsChecked & "',BS_GefStoffe_Art='" & SqlText(txtWelcheStoffe.Text) & "',BS_GefStoffe_Lagerung='" & SqlText(txtgewodraum.Text) & "',BS_GefStoffe_Genemigung='" & chkGewerbebehoerd.IsChecked & "',BS_GefStoffe_DBL='" & chkDatenbl.IsChecked & "',BS_GefStoffe_Radioaktiv='" & chkRadioakt.IsChecked & "',BS_BMA_auto='" & chkselbsttbma.IsChecked & "'," & vbCrLf
                        strSql = strSql & " BS_Geb_geschuetzt='" & SqlText(txtGebgeschuetzt.Text) & "',BS_BMA_Standort='" & SqlText(txtBmaZentrale.Text) & "',BS_BMA_FWverb='" & chkFeuerwehrdirekt.IsChecked & "',BS_Interventionszeit='" & SqlText(txtInterventionszeit.Text) & "',BS_Loeschilfe='" & SqlText(txtloeschhilfe.Text) & "',BS_Loeschwasser_beschreib='" & SqlText(txtloeschweg.Text) & "',BS_Loeschwasser_entf='" & SqlText(txtrisikoort.Text) & "'," & vbCrLf
                        strSql = strSql & "BS_naechste_FW='" & SqlText(txtNaechsteFW.Text) & "'," & vbCrLf
                        strSql = strSql & " BS_CO2_loesch='" & chkCO2loesch.IsChecked & "',BS_Lager_eig_BA='" & chklagerber.IsChecked & "',BS_Geb_Lager_ueberwacht='" & SqlText(txtueberwlagerung.Text) & "'," & vbCrLf
                        strSql = strSql & " BS_Gueter_Art='" & SqlText(txtgelGueter.Text) & "',BS_Verp_Art='" & SqlText(txtVerpart.Text) & "',BS_Verp_Lagerung='" & chkVerpmaterial.IsChecked & "',BS_Verp_Lagerung_Ort='" & SqlText(txtVerpmatwennjawo.Text) & "'," & vbCrLf
                        ' An unselected combo gives Nothing, which SqlText turns into an empty
                        ' string, so the stored Lagerungsart is overwritten with ''.
                        strSql = strSql & " BS_lagerungsart='" & SqlText(CbLagerung.SelectedValue) & "'," & vbCrLf
                        ' The Tags are saved, not the Text. LoadDaten put the raw PNR lists there
                        ' before replacing the row values with display names, so these columns
                        ' keep PNRs rather than names.
                        strSql = strSql & " BS_Trafo_vorhanden='" & chkTrafoVorhanden.IsChecked & "',BS_BSB_gesondert='" & SqlText(txtBsbGesondert.Tag) & "',BS_BsWart='" & SqlText(txtBsw.Tag) & "',perserinnerung='" & SqlText(tbPersErinnerung.Tag) & "'," & vbCrLf
                        ' These two columns get the merged, de-duplicated PNR lists that
                        ' LoadObjectData collected from t_objekt, each ending in ';'.
                        strSql = strSql & " BS_Beauf='" & SqlText(txtBsBeauftragter.Tag) & "',bs_beauf_stv='" & SqlText(txtBsBeauftragterstv.Tag) & "'," & vbCrLf
                        strSql = strSql & " BS_Nasssteigltg='" & chkNassltg.IsChecked & "', BS_Trockensteigltg='" & chkTrockenltg.IsChecked & "'," & vbCrLf
                        strSql = strSql & " BS_AnzahlMess='" & SqlText(tbAnzahlMess.Text) & "',BS_ueberpruefungDurch='" & SqlText(tbUeberpruefungDurch.Text) & "', BS_DurchschnittlicheKosten='" & SqlText(tbDurchchnittlicheKosten.Text) & "',BS_vertraglicheBindung='" & chkVertraglicheBindung.IsChecked & "'," & vbCrLf
                        strSql = strSql & " BS_Brandoptisch='" & SqlText(tbBrandOptisch.Text) & "',BS_Brandthermisch='" & SqlText(tbBrandThermisch.Text) & "',BS_BV_Zentrale='" & SqlText(tbZentrale.Text) & "',BS_BV_UeberpruefungDurch='" & SqlText(tbBV_UeberpruefungDurch.Text) & "',BS_BV_DurchschnittlicheKosten='" & SqlText(tbBV_DurchschnittlicheKosten.Text) & "',BS_BV_vertraglicheBindung='" & chkBV_VertraglicheBindung.IsChecked & "'," & vbCrLf
                        strSql = strSql & " BS_FL_Ueberpruefungdurch='" & SqlText(tbFL_UeberpruefungDurch.Text) & "',BS_FL_durchschnittlicheKosten='" & SqlText(tbFL_DurchschnittlicheKosten.Text) & "',BS_FL_VertraglicheBindung='" & chkFL_VertraglicheBindung.IsChecked & "'," & vbCrLf
                        strSql = strSql & " BS_LT_Steigleitung='" & SqlText(tbLT_Steigleitung.Text) & "',BS_lt_Entnahmestellen='" & SqlText(tbLT_Entnahmestellen.Text) & "',BS_LT_EntnahmestellenPro='" & SqlText(tbLT_EntnahmestellePro.Text) & "',BS_LT_Drucksteigerungsanlage='" & SqlText(tbLT_Drucksterigerungsanlage.Text) & "',bs_LT_ueberpruefungdurch='" & SqlText(tbLT_UeberpruefungDurch.Text) & "',bs_lt_durchschnittlicheKosten='" & SqlText(tbLT_DurchschnittlicheKosten.Text) & "',BS_LT_VertraglicheBindung='" & chkLT_VertraglicheBindung.IsChecked & "'," & vbCrLf
                        strSql = strSql & " BS_Wand_HydrantAnzahl='" & SqlText(tbWand_HydrantAnzahl.Text) & "',BS_Wand_UeberpruefungDurch='" & SqlText(tbWand_UeberpruefungDurch.Text) & "',BS_Wand_Durchschnittlichekosten='" & SqlText(tbWand_DurchschnittlicheKosten.Text) & "', BS_Wand_VertraglicheBindung='" & chkWand_VertraglicheBindung.IsChecked & "'," & vbCrLf
                        strSql = strSql & " BS_SPA_Anzahl='" & SqlText(tbSpa_Anzahl.Text) & "',BS_SPA_Ueberwachungsflaeche='" & SqlText(tbSpa_Ueberwachungsflaeche.Text) & "',BS_SPA_Alarm='" & SqlText(tbSpa_Alarm.Text) & "',BS_SPA_Drucksteigerung='" & SqlText(tbSpa_Drucksteigerung.Text) & "',BS_SPA_UeberpruefungDurch='" & SqlText(tbSpa_UeberpruefungDurch.Text) & "',BS_SPA_DurchschnittlicheKosten='" & SqlText(tbSpa_DurchschnittlicheKosten.Text) & "',BS_SPA_VertraglicheBindung='" & chkSpa_VertraglicheBindung.IsChecked & "'," & vbCrLf
                        strSql = strSql & " BS_DB_Anzahl='" & SqlText(tbDB_Anzahl.Text) & "',BS_DB_UeberpruefungDurch='" & SqlText(tbDB_UeberpruefungDurch.Text) & "',BS_DB_DurchschnittlicheKosten='" & SqlText(tbDB_DurchschnittlicheKosten.Text) & "',BS_DB_VertraglicheBindung='" & chkDB_VertraglicheBindung.IsChecked & "'," & vbCrLf
                        strSql = strSql & " BS_GA_Anzahl='" & SqlText(tbGA_Anzahl.Text) & "',BS_GA_Menge='" & SqlText(tbGA_Menge.Text) & "', BS_GA_Art='" & SqlText(tbGA_Art.Text) & "',BS_GA_UeberpruefungDurch='" & SqlText(tbGA_UeberpruefungDurch.Text) & "',BS_GA_DurchschnittlicheKosten='" & SqlText(tbGA_DurchschnittlicheKosten.Text) & "',BS_GA_VertraglicheBindung='" & chkGA_VertraglicheBindung.IsChecked & "'," & vbCrLf
                        ' This fragment ends without a comma and the next ones start with one,
                        ' while later fragments go back to trailing commas. An added column must
                        ' keep exactly one comma between assignments and none before WHERE.
                        strSql = strSql & " BS_RWA_Anzahl='" & SqlText(tbRWA_Anzahl.Text) & "', BS_RWA_Hersteller='" & SqlText(tbRWA_Hersteller.Text) & "', BS_RWA_AnzahlCO2='" & SqlText(tbRWA_AnzahlCO2.Text) & "',BS_RWA_AnzahlFenster='" & SqlText(tbRWA_AnzahlFenster.Text) & "',BS_RWA_AnzahlLuefter='" & SqlText(tbRWA_AnzahlLuefter.Text) & "',BS_RWA_AnzahlVentilatoren='" & SqlText(tbRWA_AnzahlVentilatoren.Text) & "',BS_RWA_UeberpruefungDurch='" & SqlText(tbRWA_UeberpruefungDurch.Text) & "',BS_RWA_DurchschnittlicheKosten='" & SqlText(tbRWA_DurchschnittlicheKosten.Text) & "',BS_RWA_VertraglicheBindung='" & chkRWA_VertraglicheBindung.IsChecked & "'" & vbCrLf
                        strSql = strSql & ",BS_HausalarmVor='" & chkHausalarmVor.IsChecked & "',BS_HausalarmAutoMit='" & chkHausalarmAutoMit.IsChecked & "',BS_HausalarmAutoOhne='" & chkHausalarmAutoOhne.IsChecked & "'" & vbCrLf
                        strSql = strSql & ",BS_HausalarmVorNur='" & chkHausalarmNur.IsChecked & "'" & vbCrLf
                        strSql = strSql & ",BS_BT_Anzahl='" & SqlText(tbBTAnzahl.Text.ToString) & "',BS_BT_Hersteller='" & SqlText(tbBTHersteller.Text.ToString) & "',BS_BT_UeberpruefungDurch='" & SqlText(tbBTUeberpruefungDurch.Text.ToString) & "'" & vbCrLf
                        strSql = strSql & ",BS_BT_DurchschnittlicheKosten='" & SqlText(tbBTDurchschnittlicheKosten.Text.ToString) & "',BS_FT_Anzahl='" & SqlText(tbFTAnzahl.Text.ToString) & "',BS_FT_Hersteller='" & SqlText(tbFTHersteller.Text.ToString) & "'" & vbCrLf
                        strSql = strSql & ",BS_FT_UeberpruefungDurch='" & SqlText(tbFTUeberpruefungDurch.Text.ToString) & "',BS_FT_DurchschnittlicheKosten='" & SqlText(tbFTDurchschnittlicheKosten.Text.ToString) & "'" & vbCrLf
                        strSql = strSql & ",FluchtwegBeschreibung='" & SqlText(tbBeschreibungFluchtweg.Text.ToString) & "',FluchtwegSelbstpruefend='" & chkFluchtwegSelbst.IsChecked & "',FluchtwegSelbstpruefendProtokoll='" & chkFluchtwegSelbstProtokoll.IsChecked & "'" & vbCrLf
                        strSql = strSql & ",AnzahlDruckknopf='" & SqlText(tbAnzahlDruckknopf.Text.ToString) & "',BS_RWA_AnzahlAkku='" & SqlText(tbRWA_AnzahlAkku.Text.ToString) & "',Fachkundiger='" & SqlText(tbFachkundiger.Text.ToString) & "'" & vbCrLf
                        strSql = strSql & ",bs_bk_anzahl='" & SqlText(txtAnzahlBK.Text.ToString) & "',bs_bk_thermisch='" & chkBK_Thermisch.IsChecked & "',bs_bk_elektrisch='" & chkBK_elektrisch.IsChecked & "'" & vbCrLf
                        strSql = strSql & ",Ebefund='" & SqlText(tbEBefund.Text.ToString) & "'" & vbCrLf
                        strSql = strSql & ",BS_BRE_AnzahlRauch='" & SqlText(tbBREAnzahlRauch.Text.ToString) & "',BS_BRE_Hersteller='" & SqlText(tbBREHersteller.Text.ToString) & "',BS_BRE_AnzahlBSKlappen='" & SqlText(tbBREAnzahlBSKlappen.Text.ToString) & "',BS_BRE_AnzahlVentilatoren='" & SqlText(tbBREAnzahlVentilatoren.Text.ToString) & "'" & vbCrLf
                        strSql = strSql & ",BS_BRE_UeberpruefungDurch='" & SqlText(tbBREUeberpruefungDurch.Text.ToString) & "',BS_BRE_VertraglicheBindung='" & chkBREVertraglicheBindung.IsChecked & "'" & vbCrLf
                        strSql = strSql & ",BS_STER_AnzahlRauch='" & SqlText(tbSTERAnzahl.Text.ToString) & "',BS_STER_Hersteller='" & SqlText(tbSTERHersteller.Text.ToString) & "',BS_STER_Oeffnungsart='" & SqlText(tbSTEROeffnungsart.Text.ToString) & "'" & vbCrLf
                        strSql = strSql & ",BS_STER_AnzahlKuppeln='" & SqlText(tbSTERAnzahlKuppeln.Text.ToString) & "',BS_STER_AnzahlAkkus='" & SqlText(tbSTERAnzahlAkkus.Text.ToString) & "',BS_STER_Akkutype='" & SqlText(tbSTERAkkutype.Text.ToString) & "'," & vbCrLf
                        strSql = strSql & "BS_STER_UeberpruefungDurch='" & SqlText(tbSTERUeberpruefungDurch.Text.ToString) & "',BS_STER_VertraglicheBindung='" & chkSTERVertraglicheBindung.IsChecked & "'," & vbCrLf
                        strSql = strSql & "BS_BMA_Meldenummer='" & SqlText(tbMeldenummer.Text.ToString) & "',BS_BMA_Equipmentnummer='" & SqlText(tbEquipmentnummer.Text.ToString) & "',BS_BMA_Vertragsnummer='" & SqlText(tbVertragsnummer.Text.ToString) & "'," & vbCrLf
                        strSql = strSql & "BS_BMA_Telnr='" & SqlText(tbTelefonnummerUebertrag.Text.ToString) & "',BS_BMA_SMSBoxVorhanden='" & chkSMSVorhanden.IsChecked & "',BS_BMA_SMSBoxHersteller='" & SqlText(tbSMSHersteller.Text.ToString) & "'," & vbCrLf
                        strSql = strSql & "BS_BMA_SMSBoxTelnr='" & SqlText(tbSMSTel.Text.ToString) & "',BS_Raeumungsuebung='" & chkRaeumungsuebung.IsChecked & "',BS_Multisensor='" & SqlText(tbBS_Multisensor.Text) & "'," & vbCrLf
                        strSql = strSql & "BS_BRE_NatuerlicheRauch='" & chkBRENatuerlicheRauch.IsChecked & "',BS_BRE_MechanischeRauch='" & chkBREMechanischeRauch.IsChecked & "',BS_BFS_Anzahl='" & SqlText(txtAnzahlBFS.Text) & "'," & vbCrLf
                        strSql = strSql & "BS_FBR_Anzahl='" & SqlText(txtAnzahlFBR.Text) & "',BS_BRV_Anzahl='" & SqlText(txtAnzahlBRV.Text) & "',BS_RAA_Anzahl='" & SqlText(txtAnzahlRAA.Text) & "',BS_OFA_Anzahl='" & SqlText(txtAnzahlOFA.Text) & "'" & vbCrLf
                        ' m_AutoID is appended without quotes or SqlText, as in the termine query
                        ' in LoadDaten, so only the row loaded into the form is updated.
                        strSql = strSql & " WHERE auto_id=" & m_AutoID

                        cmd.CommandText = strSql
                        cmd.Transaction = sqlTX
                        ' The command belongs to sqlTX, so the UPDATE becomes final only at the
                        ' Commit below.
                        cmd.ExecuteNonQuery()

                        'Transaktion beenden - speichern
                        sqlTX.Commit()

                        ' This update runs after sqlTX is committed and outside it, so a failure
                        ' from here on cannot undo the main UPDATE. The Rollback in the Catch then
                        ' fails on the finished transaction and is swallowed. Its where parameter
                        ' is liegid, not auto_id, so it is not limited to this record.
                        Dim mgr As New InsertUpateManager(m_DataSource, "T_Brandschutz")
                        mgr.AddDataParameter("BS_Raeumungsuebung", chkRaeumungsuebung.IsChecked)
                        mgr.AddWhereParameter("liegid", txtLiegID.Text)
                        mgr.PerformUpdate()

                        ' Like "??????" matches any six characters. A LiegID such as "A10B20" or
                        ' "P12345" passes, while "A10" does not, and t_objekt is then left
                        ' untouched.
                        If (txtLiegID.Text Like "??????" OrElse txtLiegID.Text Like "P#####") Then
                            ' The ObjektID must have exactly three characters, such as "002" or
                            ' "000", before the object rows are changed.
                            If (txtObjektID.Text Like "???") Then
                                ' The committed transaction and its command are replaced, so each
                                ' t_objekt update gets its own transaction and commits on its own.
                                sqlTX.Dispose()
                                sqlTX = m_DataSource.Connection.BeginTransaction
                                cmd.Dispose()
                                cmd = m_DataSource.Connection.CreateCommand
                                ' For "000" the WHERE keeps only liegid, so every object of the
                                ' Liegenschaft receives the same list. This matches how
                                ' LoadObjectData merges them: objects holding "P1;" and "P2;" load
                                ' as one merged list, and after saving both store that list.
                                strSql = "update t_objekt set brand_beauf ='" & SqlText(txtBsBeauftragter.Tag) & "' where liegid='" & SqlText(txtLiegID.Text) & "'"
                                If txtObjektID.Text <> "000" Then
                                    strSql = strSql & " and objid='" & SqlText(txtObjektID.Text) & "'"
                                End If
                                cmd.CommandText = strSql
                                cmd.Transaction = sqlTX
                                cmd.ExecuteNonQuery()
                                ' This is committed before the deputy update starts, so if that
                                ' second update fails, this change stays.
                                sqlTX.Commit()
                                sqlTX.Dispose()

                                sqlTX = m_DataSource.Connection.BeginTransaction
                                cmd.Dispose()
                                cmd = m_DataSource.Connection.CreateCommand
                                ' The same scope rule as above applies here to the deputy PNR list
                                ' from txtBsBeauftragterstv.Tag.
                                strSql = "update t_objekt set brand_vertret ='" & SqlText(txtBsBeauftragterstv.Tag) & "' where liegid='" & SqlText(txtLiegID.Text) & "'"
                                If txtObjektID.Text <> "000" Then
                                    strSql = strSql & " and objid='" & SqlText(txtObjektID.Text) & "'"
                                End If
                                cmd.CommandText = strSql
                                cmd.Transaction = sqlTX
                                cmd.ExecuteNonQuery()
                                sqlTX.Commit()
                                sqlTX.Dispose()
                                cmd.Dispose()
                            End If
                        End If

                        ' TerminSave runs after every commit. If it throws, the Catch reports a
                        ' rollback, but the table updates above are already stored.
                        TerminSave()
                        gespeichert = True

                    Catch ex As Exception
                        MsgBox("Ein Fehler ist beim Speichern der Daten aufgetreten! Transaktion wird rückgängig gemacht." & ex.Message, MsgBoxStyle.Critical, "Speichern...")
                        Try
                            ' Rollback can throw when the transaction has already been committed
                            ' or disposed. The empty Catch keeps that second error from reaching
                            ' the outer Catch and a second message box.
                            sqlTX.Rollback()
                        Catch
                        End Try
                    End Try

                    ' This runs on both the success path and the failure path, before the
                    ' connection is closed.
                    sqlTX.Dispose()

                    m_DataSource.CloseConnection()

                    ' After a caught error gespeichert is still False, so no success message
                    ' follows the error message.
                    If gespeichert Then
                        MsgBox("Speicherung erfolgreich", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                    End If
                End If

            Else
                ' This is shown when ErrWpf.Validate fails, and at this point no query has run.
                MsgBox("Fehler bei einer Intervalleingabe.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            End If
        Catch ex As Exception
            ' This catches errors outside the inner block, such as from TerminValidate,
            ' OpenConnection, BeginTransaction or CloseConnection.
            MsgBox("Fehler beim Speichern. " & ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Prepares a value for placement between single quotes. Nothing and DBNull become an empty
    ''' string, and anything else goes through CStr and has each quote doubled. Example: O'Brien
    ''' becomes O''Brien, which the database reads back as O'Brien.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse TypeOf value Is DBNull Then
            Return String.Empty
        End If
        ' The doubled quote keeps the value inside its SQL literal instead of ending it. CStr
        ' accepts the Object-typed Tags and SelectedValue passed in.
        Return CStr(value).Replace("'", "''")
    End Function

End Class
