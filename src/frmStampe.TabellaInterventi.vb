' Fills the Stampa_Temp table with one row per maintenance-intervention button record by walking
' Fabbricati, then their flagged Subsistemi, Componenti, Schede and Tab_Bottoni rows in nested
' readers on the shared connection pconn. The other routines support the print form: they reset
' the Codice values and fl_st print flags, check or uncheck the option checkboxes, clear the
' result labels and name fields, paint the tab headers, and read a column's maximum ID.
' Crea_Tabella_PI calls PulisciTabelle before reading anything, and it shares the class-level
' command STcmd with Pulisci_flag_stampa. The progress bar and the Com_Esci_C flag tie the long
' loop to the form.
Imports System.Data.OleDb

Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form

#Region "Crea_Tabella"
    ''' <summary>
    ''' Builds the report rows depth-first: each building, then each flagged subsystem, component
    ''' and card under it, then each 'B_inma' button of that card becomes one INSERT. Every reader
    ''' is closed in its own Finally, so an early exit or exception still releases all open readers.
    ''' </summary>
    Private Sub Crea_Tabella_PI()
        Dim stringa_comando1 As String = Nothing
        Dim stringa_comando2 As String = Nothing
        Dim stringa_comando3 As String = Nothing
        Dim sqlString As String = Nothing
        Dim sqlst As String = Nothing
        Dim n1 As String
        Dim n2 As String
        Dim n3 As String
        Dim n4 As String
        Dim ditta As String
        Dim procedura As String
        Dim num_sottosistemi As Integer
        Dim num_componenti As Integer
        Dim num_schede As Integer
        Dim ssql As String = Nothing

        PulisciTabelle()


        sqlString = "select * from Fabbricati order by IDFabbricato"
        Dim pcmd As New OleDbCommand(sqlString, pconn)
        Dim preader As OleDbDataReader = pcmd.ExecuteReader()
        Try
        While preader.Read()

            ' Only rows with fl_st = true are read at each level, so what gets printed depends on
            ' the flags that Pulisci_flag_stampa sets back to False.
            sqlst = "select * from Subsistemi where idfabbricato=" & preader.Item("IDFabbricato") _
             & " and fl_st=true order by IDInserimento"

            Dim sscmd As New OleDbCommand(sqlst, pconn)
            Dim ssreader As OleDbDataReader = sscmd.ExecuteReader()
            Try
            ' Restarts at 0 for each building, so later on num_sottosistemi = 1 marks the first
            ' subsystem of the current building.
            num_sottosistemi = 0
            While ssreader.Read()
                n2 = CStr(ssreader.Item("Codice"))
                num_sottosistemi += 1
                ssql = "select * from Componenti where IDSubsistema = " & ssreader.Item("IDSubsistema") & _
            " and fl_st=true order by idinserimento"
                Dim csqlcmd As New OleDbCommand(ssql, pconn)
                Dim creader As OleDbDataReader = csqlcmd.ExecuteReader()
                num_componenti = 0
                Try
                If creader.HasRows Then
                    While creader.Read()
                        n1 = CStr(creader.Item("Codice"))
                        num_componenti += 1

                        stringa_comando2 = "select * from Schede where IDComponente = " & creader.Item("IDComponente") & _
            " and fl_st=true order by idinserimento"
                        Dim cmd2 As New OleDbCommand(stringa_comando2, pconn)
                        Dim Sreader As OleDbDataReader = cmd2.ExecuteReader()
                        Try

                        num_schede = 0

                        While Sreader.Read()
                            n3 = CStr(Sreader.Item("Codice"))
                            num_schede += 1


                            stringa_comando1 = "select * from Tab_Bottoni where IDBottoni='B_inma' and IDSchede = " & CStr(Sreader.Item("idschede")) & " order by IDSchede, Titolo"
                            Dim cmd1 As New OleDbCommand(stringa_comando1, pconn)
                            Dim Breader As OleDbDataReader = cmd1.ExecuteReader()
                            Try
                            While Breader.Read()
                                n4 = CStr(Breader.Item("Codice"))
                                Dim Periodicita As String
                                Dim scadenza2 As String

                                ' Prefixing "" turns a DBNull Cadenza into an empty string, so the
                                ' comparisons below never see DBNull.
                                Periodicita = "" & Breader.Item("Cadenza")
                                scadenza2 = ControllaCadenza(Periodicita)

                                ' Ditta and Procedura hold numeric keys that TrovaNome resolves in
                                ' their lookup tables, and a null key leaves Nothing, which
                                ' becomes "" when the parameters are added.
                                If Breader.Item("Ditta") IsNot DBNull.Value Then
                                    ditta = TrovaNome("Tab_Ditte", CInt(Breader.Item("Ditta")))
                                Else
                                    ditta = Nothing
                                End If
                                If Breader.Item("Procedura") IsNot DBNull.Value Then
                                    procedura = TrovaNome("Tab_Controllo", CInt(Breader.Item("Procedura")))
                                Else
                                    procedura = Nothing
                                End If

                                Dim per As String = Nothing

                                ' The two fixed cadences "A guasto" and "Quando occorre" are
                                ' copied as text, and any other cadence needs both a Periodicita
                                ' and a non-empty ControllaCadenza result before a day count is
                                ' produced.
                                If Periodicita = "A guasto" Then
                                    per = "A guasto"
                                Else
                                    If Periodicita = "Quando occorre" Then
                                        per = "Quando occorre"
                                    Else
                                        If IsDBNull(Breader.Item("Periodicita")) OrElse Breader.Item("Periodicita").ToString = "" OrElse scadenza2 = "" Then
                                            per = ""
                                        Else
                                            ' Late-bound multiplication of the stored number by
                                            ' the ControllaCadenza string. For example,
                                            ' Periodicita 2 and a result of "30" give 60, and the
                                            ' next line turns that into "60 giorni".
                                            per = Breader.Item("Periodicita") * scadenza2
                                            per += " giorni"
                                        End If
                                    End If
                                End If

                                'Scadenza
                                Dim s_reale As Date
                                ' A null Scadenza gives an empty string from ToString, so a
                                ' missing due date is replaced by today's date.
                                If Breader.Item("Scadenza").ToString = vbNullString Then
                                    s_reale = CDate(Date.Today.ToString)
                                Else
                                    s_reale = CDate(Breader.Item("Scadenza"))
                                End If

                                ' The 18 positional placeholders are filled in the exact order the
                                ' parameters are added below, because OleDb matches them by
                                ' position, not by name.
                                stringa_comando3 = "INSERT INTO Stampa_Temp ([IDOpera],[IDFabbricato],[nsubsistema],[nomesubsistema],[ncompo],[nomecomponente],[nscheda],[NomeScheda],[IDBottoni],[NBottone],[titolo],[descrizione],[Procedura],[Ditta],[Periodicita],[Cadenza],[durata],[Scadenza]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                                ' A failed insert only shows its message, and the loop goes on
                                ' with the next button row.
                                Try
                                    ' STcmd is a class-level field, so each insert replaces it.
                                    ' Pulisci_flag_stampa later reuses whatever command it holds.
                                    STcmd = New OleDbCommand(stringa_comando3, pconn)
                                    With STcmd
                                        ' The opera and building identifiers are written only for
                                        ' rows that come from the first subsystem of each
                                        ' building, and later subsystems get empty strings.
                                        If num_sottosistemi = 1 Then
                                            .Parameters.AddWithValue("@IDOpera", preader.Item("IDOpera"))
                                            .Parameters.AddWithValue("@IDFabbricato", ssreader.Item("IDFabbricato"))
                                        Else
                                            .Parameters.AddWithValue("@IDOpera", "")
                                            .Parameters.AddWithValue("@IDFabbricato", "")
                                        End If
                                        .Parameters.AddWithValue("@nsubsistema", n2)
                                        .Parameters.AddWithValue("@nomesubsistema", ssreader.Item("NomeSubsistema"))
                                        .Parameters.AddWithValue("@ncompo", n1)
                                        .Parameters.AddWithValue("@nomecomponente", creader.Item("NomeComponente"))
                                        .Parameters.AddWithValue("@nscheda", n3)
                                        .Parameters.AddWithValue("@NomeScheda", Sreader.Item("NomeSchede"))
                                        .Parameters.AddWithValue("@IDBottoni", Breader.Item("IDBottoni"))
                                        ' The button label joins the card code and the button
                                        ' code. For example, card "12" and button "3" give "12/3".
                                        .Parameters.AddWithValue("@NBottone", n3 & "/" & n4)
                                        .Parameters.AddWithValue("@titolo", Breader.Item("Titolo"))
                                        ' The description text is copied only when the Ck_si_des
                                        ' option is checked, and otherwise an empty string is
                                        ' stored.
                                        If Me.Ck_si_des.Checked Then
                                            .Parameters.AddWithValue("@descrizione", Breader.Item("Descrizione"))
                                        Else
                                            .Parameters.AddWithValue("@descrizione", "")
                                        End If
                                        .Parameters.AddWithValue("@Procedura", If(procedura Is Nothing, "", procedura))
                                        .Parameters.AddWithValue("@Ditta", If(ditta Is Nothing, "", ditta))
                                        .Parameters.AddWithValue("@Periodicita", Breader.Item("Periodicita"))
                                        .Parameters.AddWithValue("@Cadenza", per)
                                        .Parameters.AddWithValue("@durata", Breader.Item("durata"))
                                        .Parameters.AddWithValue("@Scadenza", s_reale)
                                        .ExecuteNonQuery()

                                    End With

                                    ' The total row count is not known in advance, so the bar goes
                                    ' back to 1 on reaching Maximum and keeps cycling instead of
                                    ' stopping full.
                                    With ProgressBarStampe
                                        .PerformStep()
                                        If .Value = .Maximum Then
                                            .Value = 1
                                        End If
                                    End With

                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                                ' Polled after every button row so the user can cancel. Exit Sub
                                ' still runs every enclosing Finally, which closes all four inner
                                ' readers and the building reader.
                                If Me.Com_Esci_C Then Exit Sub
                            End While
                            Finally
                            Breader.Close()
                            End Try
                        End While

                        Finally
                        Sreader.Close()
                        End Try
                    End While

                End If
                Finally
                creader.Close()
                End Try
            End While
            Finally
            ssreader.Close()
            End Try
        End While

        Finally
        preader.Close()
        End Try

    End Sub

#End Region
#Region "Check"

    ''' <summary>
    ''' Checks every checkbox in the four option panels, then unchecks Ck_Costi, so that option
    ''' stays off after a select-all even if it sits in one of those panels.
    ''' </summary>
    Private Sub AttivaCheck()

        For Each ck As CheckBox In TLPGenerale.Controls.OfType(Of CheckBox)()
            If TypeOf ck Is CheckBox Then
                ck.Checked = True
            End If
        Next

        For Each ck As CheckBox In TLPProg.Controls.OfType(Of CheckBox)()
            If TypeOf ck Is CheckBox Then
                ck.Checked = True
            End If
        Next

        For Each ck As CheckBox In TLPManMan.Controls.OfType(Of CheckBox)()
            If TypeOf ck Is CheckBox Then
                ck.Checked = True
            End If
        Next

        For Each ck As CheckBox In TLPManUso.Controls.OfType(Of CheckBox)()
            If TypeOf ck Is CheckBox Then
                ck.Checked = True
            End If
        Next
        Ck_Costi.Checked = False
    End Sub

    ''' <summary>
    ''' Unchecks every checkbox in the same four panels, and Ck_Costi is not handled separately
    ''' here.
    ''' </summary>
    Private Sub DisattivaCheck()

        For Each ck As CheckBox In TLPGenerale.Controls.OfType(Of CheckBox)()
            If TypeOf ck Is CheckBox Then
                ck.Checked = False
            End If
        Next

        For Each ck As CheckBox In TLPProg.Controls.OfType(Of CheckBox)()
            If TypeOf ck Is CheckBox Then
                ck.Checked = False
            End If
        Next

        For Each ck As CheckBox In TLPManMan.Controls.OfType(Of CheckBox)()
            If TypeOf ck Is CheckBox Then
                ck.Checked = False
            End If
        Next

        For Each ck As CheckBox In TLPManUso.Controls.OfType(Of CheckBox)()
            If TypeOf ck Is CheckBox Then
                ck.Checked = False
            End If
        Next
    End Sub
#End Region
#Region "Tabcontrol"
    ''' <summary>
    ''' Owner-draws each tab header: the selected tab is white with blue text and slightly enlarged,
    ''' and the others are blue with white text.
    ''' </summary>
    Private Sub TabControl_DrawItem( _
    ByVal sender As Object, ByVal e As DrawItemEventArgs) _
    Handles TabControl.DrawItem

        ' Get a reference to the current TabPage. 
        Dim t As TabPage = TabControl.TabPages(e.Index)

        ' Get the tab's Rectangle and call this 'r' (using TabControl's GetTabRect method).
        Dim r As Rectangle = TabControl.GetTabRect(e.Index)

        ' Define the background & foreground colours you want for your tab headers.
        Dim background As New SolidBrush(Color.FromArgb(46, 96, 206))
        Dim foreground As New SolidBrush(Color.White)

        ' Create a StringFormat object called 'stringF'
        Dim stringF As New StringFormat()
        ' Set the appropriate properties for stringF
        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center

        ' DrawItemState is a bit mask, so the Selected bit is tested with And rather than compared
        ' for equality.
        If (e.State And DrawItemState.Selected) <> 0 Then
            ' If the tab is selected...
            ' Set the background and foreground to your new colours...
            background.Color = Color.White
            foreground.Color = Color.FromArgb(46, 96, 206)

            ' ...and inflate the rectangle slightly.
            r.Inflate(2, 2)
        End If

        ' If TabAlignment is Left or Right...
        If TabControl.Alignment = TabAlignment.Left _
        Or TabControl.Alignment = TabAlignment.Right Then
            ' Set tRot to the appropriate rotation angle
            Dim tRot As Single = 90
            ' Left-aligned tabs rotate by 270 degrees and right-aligned tabs by 90, so the text
            ' reads along the tab strip.
            If TabControl.Alignment = TabAlignment.Left Then tRot = 270

            ' Rotate the tab...
            Dim tStart As New PointF(r.Left + (r.Width \ 2), _
                                     r.Top + (r.Height \ 2))
            ' Moving the origin to the tab's centre before rotating makes the rotation turn about
            ' that centre.
            e.Graphics.TranslateTransform(tStart.X, tStart.Y)
            e.Graphics.RotateTransform(tRot)
            ' After rotation, width and height swap and the rectangle is centred on the new
            ' origin. For example, a 100x30 tab becomes the rectangle (-15, -50, 30, 100).
            r = New Rectangle(-(r.Height \ 2), -(r.Width \ 2), _
                                r.Height, r.Width)
        End If

        ' Fill in the rectangle first.
        e.Graphics.FillRectangle(background, r)

        ' Then draw the string.
        e.Graphics.DrawString(t.Text, e.Font, foreground, r, stringF)

        ' Call the ResetTransform method to remove the transformation.
        e.Graphics.ResetTransform()

        ' Dispose of your objects.
        background.Dispose()
        foreground.Dispose()
        stringF.Dispose()
    End Sub
#End Region
#Region "Pulsanti azioni"
    ''' <summary>
    ''' Empties the seven result labels and the matching nome_ fields, so a new print run starts
    ''' with no leftover file names.
    ''' </summary>
    Private Sub Pulisci_tutto()
        Lab_gen.Text = Nothing
        Lab_Costi.Text = Nothing
        Lab_si.Text = Nothing
        Lab_sp.Text = Nothing
        Lab_sc.Text = Nothing
        Lab_mm.Text = Nothing
        Lab_mu.Text = Nothing

        nome_gen = Nothing
        nome_sint = Nothing
        nome_scon = Nothing
        nome_spre = Nothing
        nome_man = Nothing
        nome_uso = Nothing
        nome_cost = Nothing

    End Sub
    ''' <summary>
    ''' Hides the same seven labels without clearing their text.
    ''' </summary>
    Private Sub Pulisci_label()
        Lab_gen.Visible = False
        Lab_Costi.Visible = False
        Lab_mm.Visible = False
        Lab_mu.Visible = False
        Lab_si.Visible = False
        Lab_sc.Visible = False
        Lab_sp.Visible = False

    End Sub

    ''' <summary>
    ''' Clears the Codice values in five tables and sets fl_st to False in Subsistemi, Componenti
    ''' and Schede, one UPDATE per row keyed by that row's ID. It relies on STcmd already holding a
    ''' command bound to pconn, since only its CommandText is replaced here.
    ''' </summary>
    Private Sub Pulisci_flag_stampa()


        Try

            Dim cmdottimo As OleDbCommand

            cmdottimo = New OleDbCommand
            cmdottimo.Connection = pconn
            cmdottimo.CommandText = "Select * from Subsistemi"
            Dim validation1 As OleDbDataReader = cmdottimo.ExecuteReader()
            Try
            If validation1.HasRows Then
                While validation1.Read()
                    ' The four quote characters inside the VB literal yield "" in the SQL text, an
                    ' empty string value, and the False is concatenated as the text False.
                    STcmd.CommandText = "UPDATE Subsistemi SET Codice = """" , fl_st = " & False _
                    & " WHERE IDsubsistema=" & validation1.Item("idsubsistema") & ";"
                    STcmd.ExecuteNonQuery()
                End While
            End If
            Finally
            validation1.Close()
            End Try
            validation1 = Nothing

            cmdottimo.CommandText = "Select * from Componenti"
            Dim validation2 As OleDbDataReader = cmdottimo.ExecuteReader()
            Try
            If validation2.HasRows Then
                While validation2.Read()
                    STcmd.CommandText = "UPDATE Componenti SET Codice = """" , fl_st = " & False _
                    & " WHERE IDComponente=" & validation2.Item("IDComponente") & ";"
                    STcmd.ExecuteNonQuery()
                End While
            End If
            Finally
            validation2.Close()
            End Try
            validation2 = Nothing

            ' Des_Componenti and Tab_Bottoni have no fl_st column in these updates, so only their
            ' Codice is emptied.
            cmdottimo.CommandText = "Select * from Des_Componenti"
            Dim validation9 As OleDbDataReader = cmdottimo.ExecuteReader()
            Try
            If validation9.HasRows Then
                While validation9.Read()
                    STcmd.CommandText = "UPDATE Des_Componenti SET Codice = """" " _
                     & "WHERE PrimaryKey=" & validation9.Item("PrimaryKey") & ";"
                    STcmd.ExecuteNonQuery()
                End While
            End If
            Finally
            validation9.Close()
            End Try
            validation9 = Nothing

            cmdottimo.CommandText = "Select * from Schede"
            Dim validation3 As OleDbDataReader = cmdottimo.ExecuteReader()
            Try
            If validation3.HasRows Then
                While validation3.Read()
                    STcmd.CommandText = "UPDATE Schede SET Codice = """" , fl_st = " & False _
                     & " WHERE IDSchede=" & validation3.Item("IDSchede") & ";"
                    STcmd.ExecuteNonQuery()
                End While
            End If
            Finally
            validation3.Close()
            End Try
            validation3 = Nothing

            cmdottimo.CommandText = "Select * from Tab_Bottoni"
            Dim Controllo4 As OleDbDataReader = cmdottimo.ExecuteReader()
            Try
            If Controllo4.HasRows() Then
                While Controllo4.Read()
                    STcmd.CommandText = "UPDATE Tab_Bottoni SET Codice = """" " _
                  & "WHERE IDTabBot=" & Controllo4.Item("IDTabBot") & ";"
                    STcmd.ExecuteNonQuery()
                End While
            End If
            Finally
            Controllo4.Close()
            End Try
            Controllo4 = Nothing


        Catch ex As Exception
            ' A failure in any table skips all the tables after it, and the full exception text is
            ' shown rather than just its message.
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region
#Region "NewId"
    ''' <summary>
    ''' Returns the current maximum of column ID in table Tabella. On an empty table MAX gives
    ''' DBNull, the conversion to Integer fails, the message is shown and the function returns 0.
    ''' </summary>
    Private Function NewId(ByRef Tabella As String, ID As String) As Integer
        Dim i_sql As String = "SELECT MAX(" + ID + ") FROM " + Tabella
        NewId = 0
        Try
            Using OleCmd As New OleDbCommand(i_sql, pconn)
                NewId = OleCmd.ExecuteScalar()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

#End Region

End Class
