' Event handlers for the control page of the Indice form. The page manages lookup combos, a
' cadence choice that turns the duration and period fields on or off, and two link lists keyed by
' the selected button node (NodeBotClick). RiempiComboBox6Req and RiempiComboBox6AN split
' candidate rows into those already linked, which go to a ListView, and those not yet linked,
' which go to a combo. Adding, deleting or checking an item writes to Tab_Con_RP or Tab_Con_AN.
' Each change is then followed by a refill, so the list and the combo always stay complementary.
Imports System.Data.OleDb

Partial Public Class Indice
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox5Cad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5Cad.SelectedIndexChanged
        ' These two cadences have no duration or period, so both spinners are zeroed and locked.
        ' Choosing another cadence only re-enables them and leaves them at 0.
        If ComboBox5Cad.Text = "A guasto" Or ComboBox5Cad.Text = "Quando occorre" Then
            NumericUpDown5Dur.Value = 0
            NumericUpDown5Dur.Enabled = False
            NumericUpDown5Per.Value = 0
            NumericUpDown5Per.Enabled = False
        Else
            NumericUpDown5Dur.Enabled = True
            NumericUpDown5Per.Enabled = True
        End If
    End Sub

    Private Sub BTN5An_Click(sender As Object, e As EventArgs) Handles BTN5An.Click
        Dim BookMarkNO As Object

        ' The current selection is saved before the lookup editor opens, so AddItemsCMB can select
        ' it again after the list is reloaded.
        BookMarkNO = ComboBox5Pro.SelectedValue
        Dim f = New frmControlli
        f.ShowDialog()
        f.WindowState = FormWindowState.Normal
        ' MyConn is set back to pconn after the modal dialog closes and before the combo is
        ' requeried.
        MyConn = pconn
        ComboBox5Pro.Text = AddItemsCMB("select * from Tab_Controllo order by Descrizione", ComboBox5Pro, BookMarkNO)
    End Sub

    Private Sub BTN5Ditte_Click(sender As Object, e As EventArgs) Handles BTN5Ditte.Click
        Dim BookMarkNO As Object

        BookMarkNO = ComboBox5Ditta.SelectedValue
        Dim f = New frmDitte
        f.ShowDialog()
        f.WindowState = FormWindowState.Normal
        MyConn = pconn
        ComboBox5Ditta.Text = AddItemsCMB("select * from Tab_Ditte order by Descrizione", ComboBox5Ditta, BookMarkNO)
    End Sub

    Private Sub RiempiComboBox6Req()
        Dim SQL As String
        Dim reader As OleDbDataReader
        Dim CMD As OleDbCommand
        Dim dizionarioCMB As Dictionary(Of String, String)
        Dim ComboitemsCMB1 As String
        Dim IdS As Double
        Dim IdComp As Double

        ' Val returns 0 for a non-numeric node name, so an unnumbered node queries with id 0.
        IdS = Val(NodeBotClick.Name)
        IdComp = Val(GbNodePro.Parent.Name)

        With ListView6Req
            .LargeImageList = CurrentImmageList
            .SmallImageList = CurrentImmageList
            .Clear()
            .View = View.List
            .CheckBoxes = True
            .Sorting = SortOrder.Ascending
        End With
        ' Only 'bot4' descriptions of the parent component are candidates. Each one is then
        ' checked against Tab_Con_RP for the current button.
        SQL = "select * from Des_componenti where bottone = 'bot4' and IDComponente = '" & IdComp & "' order by titolo"
        CMD = New OleDbCommand(SQL, MyConn)
        reader = CMD.ExecuteReader
        dizionarioCMB = New Dictionary(Of String, String)
        With reader
            If .HasRows Then
                While .Read
                    ' This inner query runs once per outer row while the outer reader is still
                    ' open. A candidate with link rows goes to the ListView; one without goes to
                    ' the combo.
                    ComboitemsCMB1 = "select * from Tab_Con_RP where IDTabBot = " & IdS & " and KeyID = " & reader("PrimaryKey")
                    Dim CMD3 As OleDbCommand = New OleDbCommand(ComboitemsCMB1, MyConn)
                    Dim reader3 As OleDbDataReader = CMD3.ExecuteReader
                    If reader3.HasRows Then
                        While reader3.Read
                            Dim myNode As ListViewItem
                            ' The item name is the candidate's PrimaryKey, which the delete and
                            ' check handlers read back through Val. One item is added per matching
                            ' link row.
                            myNode = ListView6Req.Items.Add(reader.Item("PrimaryKey"), reader.Item("Titolo").ToString, 9)
                            If reader3.Item("fl_stampa") = True Then
                                myNode.Checked = True
                            End If
                        End While
                    Else
                        ' Dictionary.Add throws on a duplicate key, so two candidate rows with the
                        ' same PrimaryKey would abort the fill.
                        dizionarioCMB.Add(reader.Item("PrimaryKey").ToString, reader.Item("Titolo").ToString)
                    End If
                    reader3.Close()
                End While
            End If
        End With

        If dizionarioCMB.Count = 0 Then
            ' When every candidate is already linked, a blank entry is added. This keeps the
            ' binding non-empty so SelectedIndex = 0 does not fail, and SelectionChangeCommitted
            ' ignores the blank value.
            dizionarioCMB.Add("", "")
        End If

        With ComboBox6Req
            .DataSource = New BindingSource(dizionarioCMB, Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .SelectedIndex = 0
            ' The text is cleared after binding so the combo looks unselected even though index 0
            ' is set.
            .Text = ""
        End With
        reader.Close()
    End Sub

    Private Sub RiempiComboBox6AN()
        Dim SQL As String
        Dim reader As OleDbDataReader
        Dim CMD As OleDbCommand
        Dim dizionarioCMB As Dictionary(Of String, String)
        Dim ComboitemsCMB1 As String
        Dim IdS As Double
        Dim IdBs As Double

        IdS = Val(NodeBotClick.Name)
        ' Unlike the requisite list, the scheda id comes from GbNodePro itself, not from its
        ' parent.
        IdBs = Val(GbNodePro.Name)
        With ListView6An
            .LargeImageList = CurrentImmageList
            .SmallImageList = CurrentImmageList
            .Clear()
            .View = View.List
            .Sorting = SortOrder.Ascending
        End With
        SQL = "select * from Tab_Bottoni where IDBottoni = 'B_anom' and IDSchede = " & IdBs & " order by titolo"
        CMD = New OleDbCommand(SQL, MyConn)
        reader = CMD.ExecuteReader
        dizionarioCMB = New Dictionary(Of String, String)
        With reader
            If .HasRows Then
                While .Read
                    ' Anomaly candidates are keyed by their IDTabBot, and that same value is
                    ' matched against KeyID in Tab_Con_AN.
                    ComboitemsCMB1 = "select * from Tab_Con_AN where IDTabBot = " & IdS & " and KeyID = " & reader("IDTabBot")
                    Dim CMD3 As OleDbCommand = New OleDbCommand(ComboitemsCMB1, MyConn)
                    Dim reader3 As OleDbDataReader = CMD3.ExecuteReader
                    If reader3.HasRows Then
                        While reader3.Read
                            ListView6An.Items.Add(reader.Item("IDTabBot"), reader.Item("Titolo").ToString, 11)
                        End While
                    Else
                        dizionarioCMB.Add(reader.Item("IDTabBot").ToString, reader.Item("Titolo").ToString)
                    End If
                    reader3.Close()
                End While
            End If
        End With

        If dizionarioCMB.Count = 0 Then
            dizionarioCMB.Add("", "")
        End If

        With ComboBox6An
            .DataSource = New BindingSource(dizionarioCMB, Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .SelectedIndex = 0
            .Text = ""
        End With
        reader.Close()
    End Sub

    Private Sub ComboBox6Req_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox6Req.SelectionChangeCommitted
        Dim IdS As Double

        IdS = Val(NodeBotClick.Name)
        With ComboBox6Req
            ' Selecting the blank placeholder has an empty value and does nothing.
            If .Items.Count <> 0 AndAlso CStr(.SelectedValue) <> "" Then
                ListView6Req.Items.Add(IdS.ToString, .SelectedItem.value, 11)
                ' CopyConn is set to MyConn only for the duration of AddInTargetTabANRP and is
                ' cleared afterwards.
                CopyConn = MyConn
                AddInTargetTabANRP(IdS, "Tab_Con_RP", Val(.SelectedValue), False)
                CopyConn = Nothing
            End If
        End With
        ' The refill rebuilds both the list and the combo from the database, replacing the item
        ' added above and removing the new link from the candidates.
        RiempiComboBox6Req()
    End Sub

    Private Sub ComboBox6An_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox6An.SelectionChangeCommitted
        Dim IdS As Double

        IdS = Val(NodeBotClick.Name)
        With ComboBox6An
            If .Items.Count <> 0 AndAlso CStr(.SelectedValue) <> "" Then
                ListView6An.Items.Add(IdS.ToString, .SelectedItem.value, 11)
                CopyConn = MyConn
                AddInTargetTabANRP(IdS, "Tab_Con_AN", Val(.SelectedValue), False)
                CopyConn = Nothing
            End If
        End With
        RiempiComboBox6AN()
    End Sub

    Private Sub BTN6DelReq_Click(sender As Object, e As EventArgs) Handles BTN6DelReq.Click
        Dim sql As String
        Dim IdS As Double
        Dim key As Integer
        IdS = Val(NodeBotClick.Name)
        If ListView6Req.SelectedItems.Count <> 0 Then
            ' The selected item's Name holds the linked candidate key set by the refill.
            key = Val(ListView6Req.SelectedItems.Item(0).Name)
            sql = "select * from Tab_Con_RP where IDTabBot = " & IdS & "and KeyID = " & key
            RemovedaTabCon_ANRP(sql)
            RiempiComboBox6Req()
        End If
    End Sub

    Private Sub BTN6DelAn_Click(sender As Object, e As EventArgs) Handles BTN6DelAn.Click
        Dim sql As String
        Dim IdS As Double
        Dim key As Integer
        IdS = Val(NodeBotClick.Name)
        If ListView6An.SelectedItems.Count <> 0 Then
            key = Val(ListView6An.SelectedItems.Item(0).Name)
            sql = "select * from Tab_Con_AN where IDTabBot = " & IdS & "and KeyID = " & key
            RemovedaTabCon_ANRP(sql)
            RiempiComboBox6AN()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the list writes every item's checked state to fl_stampa. Each item costs one
    ''' fill-and-update round trip through ChangeChechReq.
    ''' </summary>
    Private Sub ListView6Req_LostFocus(sender As Object, e As EventArgs) Handles ListView6Req.LostFocus
        Dim NumCL As Integer
        Dim IdS As Double
        Dim key As Integer
        Dim chk As Boolean
        NumCL = ListView6Req.Items.Count
        If NumCL = 0 Then
            Exit Sub
        End If
        IdS = Val(NodeBotClick.Name)
        ' Items are read by index. Every item is rewritten, whether its check changed or not.
        For I = 0 To NumCL - 1
            key = Val(ListView6Req.Items.Item(I).Name)
            chk = ListView6Req.Items.Item(I).Checked
            Dim checksql = "select * from Tab_Con_RP where IDTabBot = " & IdS & "and KeyID = " & key
            ChangeChechReq(checksql, chk)
        Next
    End Sub

    Private Sub BTNReq_Click(sender As Object, e As EventArgs) Handles BTNReq.Click
        Dim BookMarkNO As Integer
        ' SelectedValue is converted to Integer before frmCLRequisiti opens. The combo is then
        ' rebuilt around that bookmark.
        BookMarkNO = ComboBox3ClReq.SelectedValue
        Dim f = New frmCLRequisiti
        f.ShowDialog()
        f.WindowState = FormWindowState.Normal
        MyConn = pconn
        ComboBox3ClReq.Text = Riembi_ComboBox_Requisiti(BookMarkNO)
    End Sub

    Private Sub TBBot5Euro_LostFocus(sender As Object, e As EventArgs) Handles TBBot5Euro.LostFocus
        Try
            Dim euro As Single
            ' Convert.ToSingle and the "N" format both use the current culture, so with en-US,
            ' "1234.5" becomes "1,234.50". Unparsable text throws, the empty Catch swallows it,
            ' and the text is left as typed.
            euro = Convert.ToSingle(TBBot5Euro.Text)
            TBBot5Euro.Text = euro.ToString("N")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the link rows matched by checksql, sets fl_stampa on each and saves them.
    ''' OleDbCommandBuilder can only build the update if the selected columns include a primary key
    ''' or unique column. Any error during the save is reported to the user.
    ''' </summary>
    Private Sub ChangeChechReq(checksql As String, myFl As Boolean)
        Dim CMDB As OleDbDataAdapter = New OleDbDataAdapter(checksql, MyConn)
        ' The command builder derives the UPDATE command from checksql's SELECT when CMDB.Update
        ' needs it.
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(CMDB)
        Dim Mh_Strut_DataTable As New DataTable
        Dim Mh_Strut_BindingSource As New BindingSource()

        CMDB.Fill(Mh_Strut_DataTable)
        Mh_Strut_BindingSource.DataSource = Mh_Strut_DataTable

        For Each ca As DataRow In Mh_Strut_DataTable.Rows
            ' Every row the query matched gets the same flag, so duplicate link rows for one key
            ' stay consistent.
            ca("fl_stampa") = myFl
        Next

        Try
            ' Validate commits any pending edit on the form's controls before the adapter saves.
            Me.Validate()
            Mh_Strut_BindingSource.EndEdit()
            CMDB.Update(Mh_Strut_DataTable)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' All adapter objects are disposed whether the update succeeded or failed.
            CMDB.Dispose()
            cb.Dispose()
            Mh_Strut_DataTable.Dispose()
            Mh_Strut_BindingSource.Dispose()
        End Try
    End Sub

End Class
