' Builds a readable error report from an exception, writes it to a log file and, depending on the
' host, shows it, logs it elsewhere or throws it on. GestError names the module, class and file
' version of objClasse and adds date, program, OS and database details when an application info
' string is given. It then picks the text by the exception's short type name: user messages
' starting with "ATTENZIONE: ", reports already marked with "###", SQL Server errors turned into
' Italian explanations, or the raw message. For errors that are not user errors it appends extra
' information, the trace from the first SytaVan frame and a reference block, which is skipped
' while the shared bInError flag is set. GestError_ShowMessage splits the finished text into the
' summary and detail boxes of FRM__ERRO at the "More informations" or "Error occurred in :" marker
' that GestError writes.
Imports System.Reflection
Imports System.IO
Imports System.Security.Cryptography
Imports System.Media
Imports System.Data.SqlClient


Partial Public Class CLN__STD



   ''' <summary>
   ''' Returns the report text. objClasse must not be Nothing, because its type is read at once, and
   ''' its late-bound members (oapp.serverdir, oApp.oMenu, oMenu.oBusnet_IS) are reached on some
   ''' paths. If building the report throws, the outer Catch returns the text built so far with the
   ''' raw message added.
   ''' </summary>
   Shared Function GestError(ByVal Errore As System.Exception, ByRef objClasse As Object, _
   ByVal strMoreInformation As String, ByVal strAppInformation As String, _
   ByVal strNomeFileLog As String, ByVal bVisMsgBox As Boolean) As String

      Dim strErrore As String = ""
      Dim strNomeClasse As String = ""
      Dim strPosizIngresso As String = ""
      Dim strSourceError As String = Errore.Message
      Dim intposizione As Integer = 0, intposizione1 As Integer = 0
      Dim bEsisteNOverificaVincolo As Boolean = False
      Dim strVincolo As String = ""
      Dim bUserError As Boolean = False

      Try

         Dim strErrorText As String = Errore.ToString
         ' Thread aborts are not reported: clearing bVisMsgBox makes the Finally block show
         ' nothing, and no log is written.
         Dim bThread As Boolean = Errore.GetType().Equals(GetType(System.Threading.ThreadAbortException))
         If bThread Then
            bVisMsgBox = False
            Return True
         End If

         ' The type name is the part of the assembly-qualified name before the first comma, so
         ' "SytaVan.X, Asm, ..." gives "SytaVan.X" and then "X" once the prefix is removed.
         strNomeClasse = objClasse.GetType.AssemblyQualifiedName
         intposizione = strNomeClasse.IndexOf(",")
         If intposizione = -1 Then intposizione = Len(strNomeClasse)

         strNomeClasse = strNomeClasse.Substring(0, intposizione)
         strNomeClasse = strNomeClasse.Replace("SytaVan.", "")

         strNomeClasse = objClasse.GetType().Module.Name & " - " & strNomeClasse
         ' A file version that cannot be read is ignored, and the report goes on without it.
         Try
            strNomeClasse = strNomeClasse & " - File Ver.: " & FileVersionInfo.GetVersionInfo(objClasse.GetType().Module.FullyQualifiedName).FileVersion
         Catch ex As Exception

         End Try

         strErrore = "Error occured: " & vbCrLf
         If strAppInformation <> "" Then
            ' At least four "|"-separated fields are needed; with fewer, indexing throws and the
            ' outer Catch takes over.
            Dim vettAInfo() As String = strAppInformation.Split("|")
            strErrore = strErrore & vbCrLf & "Date: " & DateTime.Now.ToShortDateString & " " & DateTime.Now.ToShortTimeString & _
                                  vbCrLf & "Program: " & strNomeClasse & _
                                  vbCrLf & "OS: " & SystemName() & " (" & Environment.OSVersion.VersionString & ")" & Environment.OSVersion.ServicePack & " - Application runs on " & IIf(IsWin64Bit(), " x64 mode", " x86 mode").ToString & _
                                  vbCrLf & "Type/Name/Matr/User database: " & vettAInfo(0) & " - " & vettAInfo(1) & " - " & vettAInfo(2) & " - " & vettAInfo(3)
         End If

         strErrore = strErrore & vbCrLf & "".PadLeft(80, "-") & vbCrLf & vbCrLf & "Error: " & vbCrLf & vbCrLf

         ' Errore.ToString starts with the full type name and then ": message", so the text before
         ' the first colon, cut after its last dot, is the short name:
         ' "System.Data.SqlClient.SqlException: ..." gives "SqlException". A COMException also
         ' carries its HRESULT in that part, which is why a Case below matches "COMException
         ' (0x80070006)".
         strErrorText = strErrorText.Substring(0, strErrorText.IndexOf(":"))
         intposizione = strErrorText.Length - 1
         While intposizione >= 0
            If strErrorText.Substring(intposizione, 1) = "." Then
               strErrorText = strErrorText.Substring(intposizione + 1)
               Exit While
            End If
            intposizione -= 1
         End While

         '17/12/2010: Gestito errore SOLNONEXException con eccezione interna di tipo Bus.Net

         Select Case strErrorText
            'Errore generato dall'eccezione SOLNONEXException
            Case "SOLNONEXException", "TargetInvocationException"
               'Visualizzo l'errore generato se ha levato il testo "ATTENZIONE:"
               If strSourceError.Length > 12 AndAlso strSourceError.Substring(0, 12) = "ATTENZIONE: " Then
                  ' The whole report, header included, is replaced by the message, and bUserError
                  ' skips the trace, the reference block and the log write.
                  strErrore = strSourceError
                  bUserError = True
                  Exit Select
               End If

               If strErrorText = "TargetInvocationException" Then
                  ' Only inner exceptions that mention SytaVan replace the outer message.
                  If NTSCStr(Errore.InnerException).ToUpper.IndexOf("SYTAVAN") > -1 Then
                     strSourceError = NTSCStr(Errore.InnerException)
                  End If
               End If

               ' This method puts "  ###" after every call path it writes, so a message holding
               ' "###" already carries a report built here, for example the one thrown in the
               ' Finally block below.
               intposizione = strSourceError.IndexOf("###")
               If intposizione > -1 Then
                  'Separo il testo vero e proprio dai dettagli
                  Dim strDettagliAdd As String = ""
                  intposizione = strSourceError.IndexOf("*Reference*:")
                  If intposizione > -1 Then
                     ' Details are cut 89 characters before "*Reference*:", which takes in the
                     ' separator the reference block puts ahead of that marker (three line breaks,
                     ' 80 dashes, one line break), so the message part ends before it.
                     strDettagliAdd = strSourceError.Substring(intposizione - 89)
                     strSourceError = strSourceError.Substring(0, intposizione - 89)
                  End If
                  ' The details are kept up to and including the " ***" that closes the reference
                  ' block, and anything after it is dropped.
                  intposizione = strDettagliAdd.IndexOf(" ***")
                  If intposizione > -1 Then
                     strDettagliAdd = strDettagliAdd.Substring(0, intposizione + 4)
                  End If
                  intposizione = strSourceError.IndexOf("###")
                  strErrore = strSourceError.Substring(0, intposizione) & vbCrLf

                  ' The first " at " frame is skipped and the path starts at the second one.
                  ' Without " at ", the second " in " is used. Substring(+3) starts after the
                  ' "at"/"in" word, line breaks are flattened, and each " at " starts a new line,
                  ' one frame per line.
                  intposizione = Errore.StackTrace.IndexOf(" at ")
                  If intposizione < 0 Then
                     intposizione = Errore.StackTrace.IndexOf(" in ")
                     intposizione = Errore.StackTrace.IndexOf(" in ", intposizione + 1)
                  Else
                     intposizione = Errore.StackTrace.IndexOf(" at ", intposizione + 1)
                  End If


                  strPosizIngresso = "Call from " & vbCrLf & Errore.StackTrace.Substring(intposizione + 3).Replace(vbCrLf, " ").Replace(" at ", vbCrLf).Trim & "  ###" & vbCrLf
                  intposizione = strPosizIngresso.IndexOf("(")
                  Do While intposizione > -1
                     strPosizIngresso = strPosizIngresso.Substring(0, intposizione) & strPosizIngresso.Substring(strPosizIngresso.IndexOf(")") + 1)
                     intposizione = strPosizIngresso.IndexOf("(")
                  Loop
                  strErrore &= strPosizIngresso
                  If strDettagliAdd <> "" Then strErrore &= strDettagliAdd

                  ' The wrapped report is logged and returned here without extra information,
                  ' trace or reference block, while the Finally block still runs and may display
                  ' it.
                  WriteErrorFile(strNomeFileLog, strErrore)
                  Return strErrore 'Esco prima di scrivere nel log del file chiamante
               Else
                  ' Other messages of these two types go on to the common tail below with their
                  ' raw text.
                  strErrore &= strSourceError
               End If

               'INSERITO SOLO VINCOLI EVIDENZIATI CON *.* Per DB2
               'EVIDENZIO IL DATO CHE NE GENERA IL MOTIVO DELL'ERRORE *DATO* 
               'SOLO PER DB2 PER SQL SERVER GREZZA LA DESCRIZIONE PERCHE' VIENE SCRITTA DIRETTAMENTE CON I DATI

               '*********************************************************************************************************
            Case "SqlException"
               Dim sqlerror As SqlException = CType(Errore, SqlException)
               ' 2627 is SQL Server's duplicate-key error, which the message text describes. The
               ' full SQL message and strMoreInformation follow the explanation.
               If sqlerror.Number = 2627 Then
                  strErrore = "ATTENZIONE: Impossibile inserire/modificare il record:" & _
                       " nella tabella è già presente un record con la stessa chiave primaria" & _
                       vbCrLf & vbCrLf & "Ulteriori dettagli: " & vbCrLf & sqlerror.Message & vbCrLf & vbCrLf & vbCrLf & strMoreInformation
                  ' A duplicate key on the dbo.conness table gives an empty report, and since
                  ' bUserError is set, nothing is logged.
                  If sqlerror.Message.ToLower.Contains("'dbo.conness'") Then strErrore = ""
                  bEsisteNOverificaVincolo = True
                  bUserError = True
               ElseIf sqlerror.Number = 547 Then
                  ' The statement kind is read from the first 15 characters of the message, for
                  ' example "The DELETE statement conflicted..." contains DELETE.
                  If sqlerror.Message.Substring(0, 15).ToUpper.IndexOf("DELETE") > -1 Then
                     strErrore = "ATTENZIONE: Impossibile cancellare il record:" & _
                                          " è referenziato in un'altra tabella"
                     bEsisteNOverificaVincolo = True
                     intposizione = sqlerror.Message.IndexOf("table """)
                     If intposizione > -1 Then
                        ' The table name is taken from after 'table "' (7 characters) up to the
                        ' next quote, so 'table "dbo.Orders"' gives dbo.Orders.
                        strErrore = strErrore & vbCrLf & "(Tabella: " & sqlerror.Message.Substring(intposizione + 7, sqlerror.Message.IndexOf("""", intposizione + 10) - (intposizione + 7)) & ")"  'MESSO A T 10
                     End If
                  Else
                     If sqlerror.Message.Substring(0, 15).ToUpper.IndexOf("UPDATE") > -1 Then
                        strErrore = "ATTENZIONE: Impossibile aggiornare il record: "
                     Else
                        strErrore = "ATTENZIONE: Impossibile inserire il record: "
                     End If
                     bEsisteNOverificaVincolo = True
                     intposizione = sqlerror.Message.IndexOf(" REFERENCE constraint ")
                     If intposizione > -1 Then
                        intposizione = sqlerror.Message.IndexOf("table """)
                        If intposizione > -1 Then
                           strErrore = strErrore & vbCrLf & " è richiesto lo stesso dato nella tabella: " & sqlerror.Message.Substring(intposizione + 7, sqlerror.Message.IndexOf("""", intposizione + 10) - (intposizione + 7)) & ")"  'MESSO A T 10
                        Else
                           strErrore = strErrore & vbCrLf & sqlerror.Message
                        End If
                     Else
                        intposizione = sqlerror.Message.IndexOf(" CHECK constraint ")
                        If intposizione > -1 Then
                           strVincolo = ""
                           ' Adding 19 skips " CHECK constraint " (18 characters) and the opening
                           ' quote, so strVincolo becomes the constraint name up to its closing
                           ' quote, or stays empty when no later quote is found.
                           intposizione = intposizione + 19
                           intposizione1 = sqlerror.Message.IndexOf("""", intposizione + 1)
                           If intposizione1 > intposizione Then
                              strVincolo = sqlerror.Message.Substring(intposizione, intposizione1 - intposizione)
                           End If
                           ' The column name lies between "column '" (8 characters) and the next
                           ' apostrophe, and it is shown inside asterisks.
                           intposizione = sqlerror.Message.IndexOf("column '")
                           If intposizione > -1 Then intposizione = intposizione + 8
                           intposizione1 = sqlerror.Message.IndexOf("'", intposizione + 1)
                           If intposizione > -1 Then
                              strErrore = strErrore & "Nella colonna '*" & sqlerror.Message.Substring(intposizione, intposizione1 - intposizione) & "*' è stato inserito un valore non consentito"
                              bEsisteNOverificaVincolo = True
                              If strVincolo <> "" Then strErrore = strErrore & vbCrLf & "(Vincolo *" & strVincolo & "*)"
                           Else
                              strErrore = strErrore & vbCrLf & sqlerror.Message
                              If strMoreInformation.Trim <> "" Then strErrore = strErrore & vbCrLf & vbCrLf & vbCrLf & "More information:" & vbCrLf & strMoreInformation
                           End If
                        Else
                           strErrore = strErrore & vbCrLf & sqlerror.Message
                           If strMoreInformation.Trim <> "" Then strErrore = strErrore & vbCrLf & vbCrLf & vbCrLf & "More information:" & vbCrLf & strMoreInformation
                        End If
                     End If
                  End If
                  ' Every 547 branch counts as a user error, so none of them writes a trace or a
                  ' log.
                  bUserError = True
               Else
                  'Gestione di altri errori di SqlServer 
                  'tramite sqlerror.Number e sqlerror.message è possibile gestire 
                  'gli errori come il fatto che in una tabella un campo non può essere Null
                  If sqlerror.Number = 1326 Or sqlerror.Number = -2 Or sqlerror.Number = 18456 Then
                     strErrore = strErrore & "Si è verificato un errore in fase di collegamento con SQL SERVER. Il server potrebbe essere non raggiungibile, USERNAME o PWD errati, oppure il firewall del PC server blocca le connessioni SQL Server client. " & vbCrLf & vbCrLf & "Dettaglio errore: " & vbCrLf
                  End If
                  ' Other SQL errors are still logged with their trace, but this flag leaves out
                  ' the reference block.
                  bEsisteNOverificaVincolo = True

                  strErrore &= "SqlException: " & sqlerror.Number & "  -  " & sqlerror.Message & "  Error number: " & sqlerror.ErrorCode
                  If NTSCStr(sqlerror.Procedure).Trim <> "" Then strErrore &= vbCrLf & "Procedure: " & NTSCStr(sqlerror.Procedure).Trim
               End If

            Case "COMException (0x80070006)"
               ' Marks the error so that no reference block is added, and the fax settings hint is
               ' appended to the message.
               bEsisteNOverificaVincolo = True
               strSourceError &= vbCrLf & " In caso di errore in invio FAX tramite Fax di Windows Xp/2000/2003/Vista l'errore potrebbe essere dovuto ad una non corretta impostazione dell'opzione di registro 'BUSINESS/OPZIONI/FaxServiceMachineXP2003': nel caso cancellare l'opzione e reinserirla. Eventualmente provare ad inviare un fax direttamente dalla stampante/fax che deve essere presente nella cartella delle stampanti "
               strErrore &= strSourceError & "  (error type: " & strErrorText & ")"
            Case Else
               strErrore &= strSourceError & "  (error type: " & strErrorText & ")"
               'Se è un errore di cast
               If strErrorText = "InvalidCastException" AndAlso (strSourceError.IndexOf("SytaVan.CLH", StringComparison.CurrentCultureIgnoreCase) > -1 OrElse strSourceError.IndexOf("SytaVan.CLF", StringComparison.CurrentCultureIgnoreCase) > -1) Then
                  strErrore &= vbCrLf & vbCrLf + "L'errore potrebbe essere causato da: " + vbCrLf + " - Il file DLLMAP.INI non è aggiornato o non è raggiungibile." + vbCrLf + " - La DLL personalizzata non è presente nella cartella di Business."
               End If
         End Select

         ' User-facing messages skip everything from here on, the log write included.
         If Not bUserError Then
            If strMoreInformation <> "" Then strErrore = strErrore & vbCrLf & "".PadLeft(80, "-") & vbCrLf & "More informations: " & vbCrLf & strMoreInformation & vbCrLf
            strErrore = strErrore & vbCrLf & "".PadLeft(80, "-") & vbCrLf & "Error occurred in :"

            ' The trace is kept from the first SytaVan frame on, with parameter lists removed as
            ' above.
            If Errore.StackTrace.IndexOf("SytaVan.") > -1 Then
               strPosizIngresso = Errore.StackTrace.Substring(Errore.StackTrace.IndexOf("SytaVan.")) & "  ###" & vbCrLf
               intposizione = strPosizIngresso.IndexOf("(")
               Do While intposizione > -1
                  strPosizIngresso = strPosizIngresso.Substring(0, intposizione) & strPosizIngresso.Substring(strPosizIngresso.IndexOf(")") + 1)
                  intposizione = strPosizIngresso.IndexOf("(")
               Loop
               strErrore &= " " & vbCrLf & strPosizIngresso
            End If

            Dim strFileVersion As String = ""

            ' The reference block is added only when no other one is being built (bInError) and
            ' the error has not already been explained as a constraint or connection problem.
            If Not bInError And Not bEsisteNOverificaVincolo Then
               bInError = True
               Try
                  Dim strNomeComp As String = ""
                  ' The text left in strFileVersion after this call follows the "*Reference*:"
                  ' marker, which the "###" branch above searches for.
                  GetFileVersion(False, objClasse, objClasse.oapp.serverdir, strFileVersion)
                  strNomeComp = vbCrLf & vbCrLf & vbCrLf & "".PadLeft(80, "-") & vbCrLf & "*Reference*:" & vbCrLf & strFileVersion
                  ' Registry options are listed only for hosts that are neither web nor Bis.
                  If Not IsWebApp() And Not IsBis() Then
                     'inserisco le opzioni di registro impostate solo su Windows
                     Dim rsapp As New DataTable
                     ' Type name to option key: "SytaVan.CLN__STD" becomes ".CLN__STD" and then
                     ' "_STD". PadRight(4) keeps Substring(4) from failing on short names.
                     objClasse.oApp.oMenu.GetGregOpzioni(objClasse.GetType.ToString.ToUpper.Replace("SYTAVAN", "").PadRight(4).Substring(4), rsapp)

                     strNomeComp = strNomeComp & vbCrLf & vbCrLf & vbCrLf & "".PadLeft(80, "-") & vbCrLf & "*Opzioni di registro impostate:" & vbCrLf & "Opzione/dip. ute/dip. az/dip.doc/utente/azienda/tipodoc" & vbCrLf
                     For Each row As DataRow In rsapp.Rows
                        ' Each row is written as liv1.liv2.liv3 / the three dependency flags run
                        ' together / quoted user, company and document type / property = value.
                        strNomeComp = strNomeComp & NTSCStr(row("rp_liv1")) + "." + NTSCStr(row("rp_liv2")) + "." + NTSCStr(row("rp_liv3")) + " / " + NTSCStr(row("rd_diput")) + "" + NTSCStr(row("rd_dipaz")) + "" + NTSCStr(row("rd_diptdoc")) + "/'" + NTSCStr(row("rp_idut")) + "' / '" + NTSCStr(row("rp_idaz")) + "' / '" + NTSCStr(row("rp_idtdoc")) + "' / " + NTSCStr(row("rp_nomprop")) + " = '" + NTSCStr(row("rp_valprop")) + "'" + vbCrLf
                     Next
                     rsapp.Clear()
                  End If
                  ' " ***" closes the reference block, and the "###" branch cuts the details at
                  ' this marker.
                  strNomeComp = strNomeComp & " ***"

                  'Aggiungo gli opzionali di registro dell'applicazione
                  strErrore = strErrore & strNomeComp
               Catch
               End Try
            End If
            ' The flag is reset outside the Try, so a failure while building the block does not
            ' leave it set.
            bInError = False

            ' Only the non-user path logs here; the "###" path wrote its own log before returning.
            WriteErrorFile(strNomeFileLog, strErrore)
         End If

      Catch ex As Exception
         ' On any failure the raw exception message is appended to whatever was built.
         strErrore = strErrore & strSourceError
      Finally
         If bVisMsgBox Then
            ' Log names containing "BusNetBatch_" suppress any display.
            If strNomeFileLog.IndexOf("BusNetBatch_") > -1 Then
               'batch
            Else
               ' On web, iOS, Android and Bis hosts the report is not shown by this code. Bis
               ' hosts write it to their own log and message box, and the others get it thrown as
               ' a new exception, which leaves this function with that exception instead of a
               ' return value.
               If IsWebApp() Or IOS Or ANDROID Or IsBis() Then


                  If IsBis() And Not objClasse Is Nothing Then

                     ' A grid view reaches the menu and the application through its grid control's
                     ' form rather than directly.
                     If objClasse.GetType.ToString().ToLower = "sytavan.ntsgridview" Then
                        objClasse.GridControl.findform.omenu.oBusnet_IS.WriteErrorLog(strErrore)
                        objClasse.GridControl.findform.oApp.MsgBoxErr(strErrore)
                     Else
                        objClasse.oMenu.oBusnet_IS.WriteErrorLog(strErrore)
                        objClasse.oApp.MsgBoxErr(strErrore)
                     End If

                  Else
                     Throw New Exception(strErrore)
                  End If

               End If
               ' For errors from CLE__CZOO.OpenChildGest only the text between the first two
               ' asterisks is kept, and that shortened text is also what the function returns.
               If strErrore.IndexOf("CLE__CZOO.OpenChildGest:") > -1 Then
                  intposizione = strErrore.IndexOf("*") + 1
                  intposizione1 = strErrore.IndexOf("*", intposizione + 1)
                  strErrore = strErrore.Substring(intposizione, intposizione1 - intposizione)
               End If
               ' Only desktop hosts get the dialog.
               If Not IOS And Not ANDROID And Not IsBis() Then
                  GestError_ShowMessage(strErrore)
               End If
            End If
         End If
         ' The return value is set here, so callers get the text as it stands after the display
         ' step.
         GestError = strErrore
      End Try
   End Function


   ''' <summary>
   ''' Shows the report in FRM__ERRO, with the text before the marker in edErrore and the marker
   ''' onward in edDettagli. "More informations" is checked first because it appears earlier in the
   ''' report than "Error occurred in :". Text with neither marker, or any failure with the form,
   ''' falls back to a warning box whose title depends on FRIENDLY.
   ''' </summary>
   Shared Sub GestError_ShowMessage(ByVal strOut As String)
      Try
         If strOut.IndexOf(vbCrLf & "More informations: " & vbCrLf) > -1 Then
            Dim frm As New FRM__ERRO
            frm.edErrore.Text = strOut.Substring(0, strOut.IndexOf(vbCrLf & "More informations: " & vbCrLf))
            frm.edDettagli.Text = strOut.Substring(strOut.IndexOf(vbCrLf & "More informations: " & vbCrLf))
            frm.ShowDialog()
            frm.Dispose()
         ElseIf strOut.IndexOf(vbCrLf & "Error occurred in :") > -1 Then
            Dim frm As New FRM__ERRO
            frm.edErrore.Text = strOut.Substring(0, strOut.IndexOf(vbCrLf & "Error occurred in :"))
            frm.edDettagli.Text = strOut.Substring(strOut.IndexOf(vbCrLf & "Error occurred in :"))
            frm.ShowDialog()
            frm.Dispose()
         Else
            MessageBox.Show(strOut, "Messaggio da " & IIf(FRIENDLY, "Friendly", "Bus.Net").ToString(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
         End If
      Catch ex As Exception
         MessageBox.Show(strOut, "Messaggio da " & IIf(FRIENDLY, "Friendly", "Bus.Net").ToString(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End Try
   End Sub



End Class
