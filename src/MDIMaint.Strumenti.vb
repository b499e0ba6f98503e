' Handles the main MDI window's commands: opening helper forms and outside programs, closing child
' windows, recolouring the top menu entries, building the window title from the key flags,
' rotating database backups, zipping or unzipping a project, importing from a .cds file and
' rebuilding a project database from the template. Most methods work through shared state held
' outside this class, above all the NomeDataBase path and the pconn connection. Several of them
' close pconn before copying the database file and reopen it afterwards. A module at the end calls
' shell32 to turn a file's small shell icon into an Image.
Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports MaintPro.IniMRUFileList
#Region "Class Sub Procedure"
Partial Public Class MDIMaint
    Inherits System.Windows.Forms.Form

#Region "Start"


    ''' <summary>
    ''' Shows the form and hides it at once, so its load-time handlers run without it staying on
    ''' screen. fl_lancia is cleared first, so the check afterwards sees only what was set while the
    ''' form was shown. If it is still False, the main window closes.
    ''' </summary>
    Private Sub TSPLanciaACR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPLanciaACR.Click
        Dim fmLancia As New frmACRLancia 'appiglio x eseguire eventi...
        fl_Acr = True
        fl_lancia = False
        fmLancia.Show()
        fmLancia.Hide()
        If fl_lancia = False Then
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Same sequence as the handler above, but with fl_Acr set to False, so the launch form takes
    ''' its other path.
    ''' </summary>
    Private Sub TSPLanciaWinSafe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPLanciaWinSafe.Click
        Dim fmLancia As New frmACRLancia 'appiglio x eseguire eventi...
        fl_Acr = False
        fl_lancia = False
        fmLancia.Show()
        fmLancia.Hide()
        If fl_lancia = False Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the two launch handlers, this form stays visible and the main window is never closed
    ''' here. fl_Keynote is also raised.
    ''' </summary>
    Private Sub TSPKeyNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPKeyNote.Click
        Dim fmLancia As New frmKeynote_Legge
        fl_Acr = False
        fl_lancia = False
        fl_Keynote = True
        fmLancia.Show()

    End Sub

    ''' <summary>
    ''' Closes every MDI child window in turn; the main window stays open.
    ''' </summary>
    Private Sub TSPChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPChiudi.Click
        Dim frmChild As Form
        For Each frmChild In Me.MdiChildren
            frmChild.Close()

        Next
    End Sub

    ''' <summary>
    ''' MyLeft keeps the first three characters of WindowsPath, which is the drive root. For
    ''' example, "C:\Windows" gives "C:\", and the program is looked for under that root.
    ''' </summary>
    Private Sub TSPAssistenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPAssistenza.Click
        Dim spath As String

        spath = MyLeft(WindowsPath, 3) + "RALRANOR\STSQUICKSUPPORT.EXE"
        If EsisteFile(spath) Then
            Shell(spath, vbNormalFocus)
        Else
            MessageBox.Show("Il programma STSQUICKSUPPORT non è installato", "MaintPro - Assistenza", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' FindExecutable fills the 600-character buffer with the program associated with the .htm
    ''' page. Per Win32, a return value above 32 means success. The padding and null characters are
    ''' turned into spaces and trimmed to leave the executable path. The page path is quoted so that
    ''' folders with spaces in their names pass as one argument.
    ''' </summary>
    Private Sub TSPEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPEmail.Click
        Dim Pagina As String = AppPath + "Resources" + IO.Path.DirectorySeparatorChar + "maintpro.htm"
        Dim Apritore As String = Space(600)
        If FindExecutable(Pagina, "", Apritore) > 32 Then Process.Start(Trim(Replace(Apritore, vbNullChar, " ")), """" & Pagina & """")
    End Sub

#End Region

#Region "Menu"

    ''' <summary>
    ''' Closing the menu returns every top entry to white, undoing the dark-blue highlight set when
    ''' its drop-down opened.
    ''' </summary>
    Private Sub MenuStrip_MenuDeactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuStrip.MenuDeactivate
        ColoraBianco()
    End Sub

    ''' <summary>
    ''' Sets items 0 to 8 to white, so the menu strip must hold at least nine items or an index
    ''' error is raised.
    ''' </summary>
    Private Sub ColoraBianco()
        With MenuStrip
            .Items.Item(0).ForeColor = Color.white
            .Items.Item(1).ForeColor = Color.white
            .Items.Item(2).ForeColor = Color.white
            .Items.Item(3).ForeColor = Color.white
            .Items.Item(4).ForeColor = Color.white
            .Items.Item(5).ForeColor = Color.white
            .Items.Item(6).ForeColor = Color.white
            .Items.Item(7).ForeColor = Color.white
            .Items.Item(8).ForeColor = Color.white

        End With
    End Sub
    ''' <summary>
    ''' Each DropDownOpening handler first resets all entries to white and then marks its own entry
    ''' dark blue, so only one entry is highlighted at a time.
    ''' </summary>
    Private Sub TSMenuFile_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMenuFile.DropDownOpening
        ColoraBianco()
        TSMenuFile.ForeColor = Color.DarkBlue
    End Sub

    Private Sub TSMenuEdit_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMenuEdit.DropDownOpening
        ColoraBianco()
        TSMenuEdit.ForeColor = Color.darkblue
    End Sub

    Private Sub TSMenuArchivi_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMenuArchivi.DropDownOpening
        ColoraBianco()
        TSMenuArchivi.ForeColor = Color.darkblue
    End Sub

    Private Sub TSMenuAnagrafica_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMenuAnagrafica.DropDownOpening
        ColoraBianco()
        TSMenuAnagrafica.ForeColor = Color.darkblue
    End Sub

    Private Sub TSMenuProgetto_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMenuProgetto.DropDownOpening
        ColoraBianco()
        TSMenuProgetto.ForeColor = Color.darkblue
    End Sub

    Private Sub TSMenuUtilità_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMenuUtilità.DropDownOpening
        ColoraBianco()
        TSMenuUtilità.ForeColor = Color.darkblue
    End Sub

    Private Sub TSMenuView_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMenuView.DropDownOpening
        ColoraBianco()
        TSMenuView.ForeColor = Color.darkblue
    End Sub

    Private Sub TSMenuWindows_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMenuWindows.DropDownOpening
        ColoraBianco()
        TSMenuWindows.ForeColor = Color.darkblue
    End Sub

    Private Sub TSMenuTools_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMenuTools.DropDownOpening
        ColoraBianco()
        TSMenuTools.ForeColor = Color.darkblue
    End Sub



    ''' <summary>
    ''' Dest is used as a folder prefix joined straight to the file names, so Path must end with a
    ''' separator. For example, Path "C:\Prog\" and Origine "Impianto" give "C:\Prog\Impianto.mnp".
    ''' flag_zip picks the direction: True compresses Origine.Este into Origine.ZIP, False expands
    ''' Origine.ZIP. Both branches then reopen the .mnp file if it exists.
    ''' </summary>
    Private Sub UtilityBackup(ByVal Path As String, ByVal Este As String, ByVal Origine As String)
        Dim stsutility As New STSZIP.Cls_stszip

        Dim Dest As String

        Dest = Nothing
        If Dest = Nothing Then Dest = Path

        If flag_zip = True Then
            Try
                ' The project database is closed before it is compressed, and DoEvents lets the
                ' hidden label repaint before the zip call blocks the UI thread.
                Call ChiudiDBProgetto()
                TSLProgetto.Visible = False
                Application.DoEvents()
                stsutility.CompattaSingoloFileNointerfaccia(Dest, Origine & "." & Este, Origine & ".ZIP")
                NomeDataBase = Dest & Origine & ".mnp"
                MessageBox.Show("Il Backup del Progetto è stato salvato nella cartella: " & vbCrLf & vbCrLf & Dest, "MaintPro - Backup", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                ' A zip failure is only reported. Execution still goes on to the reopen check at
                ' the end.
                MsgBox(ex.Message)

            End Try
        Else
            stsutility.DeCompattaSingoloFileNointerfaccia(Dest, Dest & Origine & ".ZIP")
            NomeDataBase = Dest & Origine & ".mnp"
        End If
        stsutility = Nothing
        If EsisteFile(NomeDataBase) Then Call ApriDataBase()
    End Sub

    Private Sub Verifica_Chiave()
        Dim Myver As String
        Dim MyMinor As String
        Dim MyBuild As String
        Dim MyRevision As String
        Dim MyAppVer As String
        Myver = My.Application.Info.Version.Major
        MyMinor = My.Application.Info.Version.Minor
        MyBuild = My.Application.Info.Version.Build
        MyRevision = My.Application.Info.Version.Revision
        MyAppVer = Myver & "." & MyMinor & "." & MyBuild & "." & MyRevision
        Leggi_Chiave(Key_Utente, Key_Bit, Key_Trial, Key_Stampe)
        If Key_Bit = True And Key_Stampe = False Then
            Me.Text = "MaintPRO 2023® - RALRANOR (" & Key_Utente & ")" & " - versione " & MyAppVer
        ElseIf Key_Bit = True And Key_Stampe = True Then
            Me.Text = "MaintPRO 2023® - RALRANOR (" & Key_Utente & ")" & " - versione " & MyAppVer & " - Stampe non abilitate"
        Else
            If Key_Trial = True Then
                Me.Text = "MaintPRO 2023®  - RALRANOR (" & Key_Utente & ")" & " - versione " & MyAppVer
            Else
                Me.Text = "MaintPRO 2023®  - RALRANOR - VERSIONE DIMOSTRATIVA (" & Key_Utente & ")" & " - versione " & MyAppVer
            End If

        End If

    End Sub

    ''' <summary>
    ''' Keeps two rotating copies next to the database, named from its path minus the last four
    ''' characters. For example, "C:\P\a.mnp" gives "C:\P\a_01.bkm" and "C:\P\a_02.bkm". Whenever
    ''' _02 exists, it is first moved down to _01. If neither copy exists, the target switches to
    ''' _01, so the first run fills _01 and later runs fill _02.
    ''' </summary>
    Private Sub CreaBackup()
        Dim Backupfile_1, Backupfile_2, Dest_file, Sub_Dir As String
        If NomeDataBase <> Nothing Then
            Backupfile_1 = MyLeft(NomeDataBase, Len(NomeDataBase) - 4) & "_01.bkm"
            Dest_file = Dir(Backupfile_1)
            Backupfile_2 = MyLeft(NomeDataBase, Len(NomeDataBase) - 4) & "_02.bkm"
            Sub_Dir = Dir(Backupfile_2)
            If Dest_file <> "" Then
                If Sub_Dir <> "" Then
                    FileCopy(Backupfile_2, Backupfile_1)
                End If
            Else
                If Sub_Dir <> "" Then
                    FileCopy(Backupfile_2, Backupfile_1)
                Else
                    Backupfile_2 = MyLeft(NomeDataBase, Len(NomeDataBase) - 4) & "_01.bkm"
                End If
            End If
            ' The connection is closed around the copy so the database file is not in use while it
            ' is copied, then reopened for the rest of the program.
            pconn.Close()
            FileCopy(NomeDataBase, Backupfile_2)
            pconn.Open()
        End If

    End Sub

    ''' <summary>
    ''' Printing is disabled here when the key, the print flag and the trial flag are all False. The
    ''' import still goes ahead after that warning.
    ''' </summary>
    Private Sub LeggiCDS()
        Dim myCDS As New frmCDSLegge
        If Key_Bit = False And Key_Stampe = False And My_Trial = False Then
            MsgBox("    STAMPE NON ABILITATE    " & vbCrLf & vbCrLf & "   VERSIONE TRIAL SCADUTA!  ", 48, "Chiave di Protezione")
            TSMFilePrint.Enabled = False
            TSPPrint.Enabled = False
        End If

        ' With no archive chosen, the archive selection handler is run directly. The check further
        ' down repeats the test in case the user still picked nothing.
        If NomeArchivio = "" Then
            MessageBox.Show("               L'Archivio non è stato scelto.              " & _
                              vbCrLf & vbCrLf & "Si consiglia, prima di continuare, di scegliere l'archivio " & vbCrLf & _
                              "altrimenti non verrà creato in automatico il progetto      " & vbCrLf & _
                              "importato da CDS!", "MaintPro - Archivio non scelto", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Call TSMFileArchivio_Click(TSMFileArchivio, New System.EventArgs)
        End If

        If flInputdaCDS = True Then
            Dim objDialog As New System.Windows.Forms.OpenFileDialog
            With objDialog
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                .Title = "Apri Progetto CDS"
                .Filter = "File Dati (*.cds)|*.cds|Tutti i file (*.*)|*.*"
                ' Cancelling the dialog leaves before flInputdaCDS is reset at the end, so the
                ' flag stays set for the next call.
                If .ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                ' TipoFileCDS keeps the last three characters of the chosen file, for example
                ' "cds" from "progetto.cds".
                TipoFileCDS = MyRight(.FileName, 3)

                NomeInputCDS = .FileName

            End With
        End If



        If NomeArchivio <> "" Then
            fl_Cds = True
            myCDS.ShowDialog()
        Else
            MessageBox.Show("               L'Archivio non è stato scelto.              " & _
                              vbCrLf & vbCrLf & "Si consiglia, prima di continuare, di scegliere l'archivio " & vbCrLf & _
                              "altrimenti non verrà creato in automatico il progetto      " & vbCrLf & _
                              "importato da CDS!", "MaintPro - Archivio non scelto", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' flgenera_CDS comes from the import dialog. A new project is created and listed only when
        ' it is set; the project is opened when its file exists (made now, or kept after No), so
        ' after Annulla with no project made nothing is opened.
        If flgenera_CDS = True Then
            Call ApriNuovoProgetto()
            moMRU.AddFile(NomeDataBase)
            InserisciProgettiRecenti()

        End If
        ' Dir returns an empty string when the file is missing, so the database is opened and the
        ' index shown only when NomeDataBase exists on disk.
        If Dir(NomeDataBase) <> vbNullString Then
            Call ApriDataBase()

            Call TSPIndice_Click(TSPIndice, New System.EventArgs)
        End If
        flInputdaCDS = False
    End Sub

    ''' <summary>
    ''' Rebuilds the project database from the template and refills 17 tables from the previous
    ''' file. The tables sit at indexes 1 to 17 of TAB_V5. The old file is kept with an .old
    ''' extension, for example "C:\P\a.mnp" gives "C:\P\a.old". Any error in the emptying and
    ''' compacting phase copies the .old file back and returns False. Errors while refilling the
    ''' tables are only shown, and the function still returns True.
    ''' </summary>
    Private Function ConvertiProgettoDaVersione5() As Boolean
        Dim TAB_V5(18) As String
        Dim stringacommand As String
        Dim TmpFile As String
        Dim MyEngine As New JRO.JetEngine
        Dim Tmpfilemnp As String
        TAB_V5(1) = "Anagrafica"
        TAB_V5(2) = "Bottoni"
        TAB_V5(3) = "Componenti"
        TAB_V5(4) = "Des_componenti"
        TAB_V5(5) = "Fabbricati"
        TAB_V5(6) = "Modelli"
        TAB_V5(7) = "Persone"
        TAB_V5(8) = "Schede"
        TAB_V5(9) = "Subsistemi"
        TAB_V5(10) = "Tab_Bottoni"
        TAB_V5(11) = "Tab_CL_Requisiti"
        TAB_V5(12) = "Tab_Con_AN"
        TAB_V5(13) = "Tab_Con_RP"
        TAB_V5(14) = "Tab_Controllo"
        TAB_V5(15) = "Tab_Ditte"
        TAB_V5(16) = "Tab_Soggetti"
        TAB_V5(17) = "Tab_Unita"
        pconn.Close()
        Tmpfilemnp = MyLeft(NomeDataBase, Len(NomeDataBase) - 4) & ".old"
        FileCopy(NomeDataBase, Tmpfilemnp)
        ' The template overwrites the database file, so every later step works on the template's
        ' table layout.
        FileCopy(AppPath & "template\default.set", NomeDataBase)

        Try
            pconn.Open()
            Dim nTAB_V5 As Integer
            ' Every row is deleted from each listed table, so only the old project's rows remain
            ' after the refill.
            For nTAB_V5 = 1 To 17
                Dim stringacmd As String = "Delete * from " & TAB_V5(nTAB_V5)
                Dim AggCMD As New System.Data.OleDb.OleDbCommand(stringacmd, pconn)
                AggCMD.ExecuteNonQuery()
            Next

            pconn.Close()
            TmpFile = MyLeft(NomeDataBase, Len(NomeDataBase) - 4) & ".tmp"
            FileCopy(NomeDataBase, TmpFile)
            ' JRO's CompactDatabase will not write over an existing file, so the database is
            ' deleted first and recreated by compacting the temporary copy into its path.
            Kill(NomeDataBase)
            MyEngine.CompactDatabase(ConnIndice & TmpFile, ConnIndice & NomeDataBase)
            Kill(TmpFile)
        Catch Ex As Exception
            MsgBox(Ex.Message, vbInformation, " info :[Attenzione] errore")
            pconn.Close()
            FileCopy(Tmpfilemnp, NomeDataBase)
            pconn.Open()
            Return False
        End Try
        Try
            pconn.Open()
            Dim Nmdb As Integer
            For Nmdb = 1 To 17
                ' Each table is filled with a Jet IN clause that reads the same-named table from
                ' the .old file. Single quotes in the path are doubled so that a path such as
                ' "C:\Dell'Ing\a.old" stays inside the SQL string literal.
                stringacommand = "insert into " & TAB_V5(Nmdb) & " select * from " & TAB_V5(Nmdb) & " in '" & Replace(Tmpfilemnp, "'", "''") & "'"
                Dim AggCMD As New System.Data.OleDb.OleDbCommand(stringacommand, pconn)
                AggCMD.ExecuteNonQuery()
                ' Right after Subsistemi is copied, its Vuoto values are refreshed from the
                ' archive, before the remaining tables are filled.
                If TAB_V5(Nmdb) = "Subsistemi" Then Call AggiornaVuotoDaArchivio()
            Next

            pconn.Close()

        Catch Ex As Exception
            MsgBox(Ex.Message, vbInformation, " info :[Attenzione] errore")
        End Try
        Call ApriDataBase()
        Return True
    End Function
    ''' <summary>
    ''' For each subsystem in the project (pconn), rows with the same name in the archive (aconn)
    ''' are looked up, and the archive's Vuoto value is written onto the project row by its ID. If
    ''' the archive holds several rows with that name, each one updates the row in turn, so the last
    ''' one read wins. A name with no match leaves the row unchanged.
    ''' </summary>
    Private Sub AggiornaVuotoDaArchivio()
        Dim Cmd_text As String
        Dim command As System.Data.OleDb.OleDbCommand
        Dim Reader As System.Data.OleDb.OleDbDataReader
        Dim myCMD As String
        Dim Nome_sottosistema As String
        Dim Ole_db_reader_record As System.Data.OleDb.OleDbDataReader
        Dim id_subsistema, id_subsistema_archivio As Object


        Cmd_text = "SELECT * FROM Subsistemi"


        command = New System.Data.OleDb.OleDbCommand(Cmd_text, pconn)

        Reader = command.ExecuteReader
        Nome_sottosistema = Nothing

        Try
            With Reader
                If .HasRows Then
                    Do While .Read
                        id_subsistema = .Item("IDSubsistema")
                        ' Apostrophes are doubled because the name is inserted directly into the
                        ' WHERE literal of the archive query.
                        Nome_sottosistema = Replace(.Item("NomeSubsistema"), "'", "''")
                        Cmd_text = "SELECT * FROM Subsistemi WHERE NomeSubsistema = '" & Nome_sottosistema & "'"
                        command = New System.Data.OleDb.OleDbCommand(Cmd_text, aconn)
                        Ole_db_reader_record = command.ExecuteReader
                        If Ole_db_reader_record.HasRows Then
                            Do While Ole_db_reader_record.Read
                                id_subsistema_archivio = Ole_db_reader_record.Item("Vuoto")
                                myCMD = "UPDATE Subsistemi SET [Vuoto] = @Vuoto WHERE IDSubsistema = @IDSubsistema;"
                                Dim AggCMD As New System.Data.OleDb.OleDbCommand(myCMD, pconn)
                                ' OleDb binds parameters by position, not by name, so the values
                                ' must be added in the order they appear in the SQL: Vuoto first,
                                ' then IDSubsistema.
                                AggCMD.Parameters.AddWithValue("@Vuoto", id_subsistema_archivio)
                                AggCMD.Parameters.AddWithValue("@IDSubsistema", id_subsistema)
                                AggCMD.ExecuteNonQuery()
                            Loop
                        End If
                        Ole_db_reader_record.Close()
                    Loop
                End If
                .Close()
            End With
        Catch Ex As Exception
            MsgBox(Ex.Message)
        Finally
            ' Both readers are closed again in Finally, so an error inside the loop does not leave
            ' either of them open.
            If Ole_db_reader_record IsNot Nothing Then Ole_db_reader_record.Close()
            Reader.Close()
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Clicking the tool strip or the menu strip removes the background picture. The Resize handler
    ''' restores it only while it is still set, so once cleared it stays cleared.
    ''' </summary>
    Private Sub ToolStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStrip.Click
        Me.BackgroundImage = Nothing
    End Sub

    Private Sub MDIMaint_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.BackgroundImage IsNot Nothing Then
            Me.BackgroundImage = My.Resources.maintpro2023
        End If
    End Sub

    Private Sub MenuStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuStrip.Click
        Me.BackgroundImage = Nothing

    End Sub

End Class
#End Region

#Region "Module Sub Procedure"
Module ModCerca
    Private Const SHGFI_ICON As Integer = &H100
    Private Const SHGFI_SMALLICON As Integer = &H1
    Private Const SHGFI_LARGEICON As Integer = &H0
    Private Const SHGFI_OPENICON As Integer = &H2
    Private Const SHGFI_DISPLAYNAME As Integer = &H200
    Private Const SHGFI_TYPENAME As Integer = &H400
    Private Const FILE_ATTRIBUTE_NORMAL As Integer = &H80
    ''' <summary>
    ''' Mirrors the native SHFILEINFO layout. The fixed lengths of 260 and 80 characters match the
    ''' native name buffers, and because the declaration is Ansi, the strings are marshalled as
    ''' single-byte text.
    ''' </summary>
    Structure SHFILEINFO
        Public hIcon As IntPtr ' : icon
        Public iIcon As Integer ' : index of icon
        Public dwAttributes As Integer ' : SFGAO_ flags
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
    End Structure

    Public MyExten, MyFile, MiaCaption As String

    ''' <summary>
    ''' Declared Ansi, so the ANSI entry point of shell32 is called, matching the ByValTStr fields
    ''' above.
    ''' </summary>
    Private Declare Ansi Function SHGetFileInfo Lib "shell32.dll" ( _
        ByVal pszPath As String, _
        ByVal dwFileAttributes As Integer, _
        ByRef psfi As SHFILEINFO, _
        ByVal cbFileInfo As Integer, _
        ByVal uFlags As Integer) As IntPtr

    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    ''' <summary>
    ''' Returns the small shell icon of argPath as a bitmap. With SHGFI_ICON the caller owns the
    ''' returned icon handle, which is why Finally frees it with DestroyIcon after ToBitmap has made
    ''' an independent copy.
    ''' </summary>
    Public Function GetShellIconAsImage(ByVal argPath As String) As System.Drawing.Image
        Dim argInfo As New SHFILEINFO()
        argInfo = New SHFILEINFO()
        ' The name fields are pre-filled with nulls to the full fixed length of the native buffers
        ' before the call.
        argInfo.szDisplayName = New String(Chr(0), 260)
        argInfo.szTypeName = New String(Chr(0), 80)
        Try
            SHGetFileInfo(argPath, 0, argInfo, System.Runtime.InteropServices.Marshal.SizeOf(argInfo), SHGFI_ICON Or SHGFI_SMALLICON)
            Using ico As System.Drawing.Icon = System.Drawing.Icon.FromHandle(argInfo.hIcon)
                Return ico.ToBitmap
            End Using

        Catch ex As Exception
            ' If shell32 cannot be called or no icon can be made from the returned handle, a blank
            ' 16 by 16 bitmap is returned instead.
            Return New Bitmap(16, 16)
        Finally
            If argInfo.hIcon <> IntPtr.Zero Then DestroyIcon(argInfo.hIcon)
        End Try
    End Function


End Module
#End Region
