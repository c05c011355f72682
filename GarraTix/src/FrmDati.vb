' Edits the rows of one Tipo in the shared Voci table (Dbl.DtVoci) through an iGrid with one or
' two value columns, Voce and SottoVoce. Edits and new rows change DtVoci at once, while the SQL
' statements for edits and deletions are queued in Comandi and deleted DataRows are held in Rows
' until Salva runs the statements in order, removes those rows and accepts the changes. Before an
' edit or a deletion, ConteggiaUso counts the records in other tables that use the value, so the
' user can be warned or stopped, and renaming a Voce also queues updates to those tables. The
' hidden Originale columns hold the values as stored, so each queued WHERE clause finds its
' record. Closing with pending changes asks whether to save or to reject them.
Imports System
Imports System.Windows
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data
Imports System.Runtime.InteropServices

Imports TenTec.Windows.iGridLib
Imports QlmLicenseLib
Imports QUtils

Public Class FrmDati

    ''' <summary>
    ''' SQL statements in the order the edits happened. Salva runs them in that order, and that
    ''' matters: each UPDATE's WHERE uses the values written by the statement before it.
    ''' </summary>
    Public Comandi As New List(Of String)
    ''' <summary>
    ''' DtVoci rows whose grid rows were deleted. They stay in the table until Salva removes them.
    ''' </summary>
    Private Rows As New List(Of DataRow)
    ''' <summary>
    ''' Comma-separated column names in other tables that hold this Tipo's values. One name means
    ''' only Voce is matched there; two names mean Voce and SottoVoce are matched.
    ''' </summary>
    Private _campiEsterni As String
    Private _tipo As String
    ''' <summary>
    ''' The Voce and SottoVoce the edited row would have after the change, built in BeforeCommitEdit
    ''' for the duplicate check.
    ''' </summary>
    Private _voce As String
    Private _sottoVoce As String

    ''' <summary>
    ''' Views passed to FrmTabellaAggiungiRecord. They are Nothing unless Tipo is one of the three
    ''' paired types.
    ''' </summary>
    Private _dvCombo1 As DataView
    Private _dvCombo2 As DataView

    Public Sub New(ByVal Tipo As String, ByVal CampiEsterni As String, ByVal CampiColonne As String, ByVal Titolo As String)

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        _tipo = Tipo
        _campiEsterni = CampiEsterni

        LblTitolo.Text = Replace(LblTitolo.Tag, "@Titolo", Titolo)

        Me.Text = "Tabella (" & Titolo & ")"

        GrdDati.Header.Cells(0, "Voce").Value = CampiColonne.Split(",")(0)
        ' For example, "Categoria,SottoCategoria" splits into two parts and captions both columns,
        ' while "Valuta" gives one part and hides SottoVoce.
        If CampiColonne.Split(",").Length = 2 Then
            GrdDati.Header.Cells(0, "SottoVoce").Value = CampiColonne.Split(",")(1)
        Else
            GrdDati.Cols("SottoVoce").Visible = False
        End If

        GrdDati.SortObject.Add("Voce", iGSortOrder.Ascending)
        GrdDati.SortObject.Add("SottoVoce", iGSortOrder.Ascending)

        ' The grid is filled from a copy (ToTable), so grid edits do not reach DtVoci by
        ' themselves; BeforeCommitEdit writes them back.
        GrdDati.FillWithData(New DataView(Dbl.DtVoci, "Tipo = '" & Tipo & "'", "", DataViewRowState.CurrentRows).ToTable, True)

        GrdDati.Sort()

        ' The Originale columns keep the values as stored. They are used in the WHERE clauses that
        ' locate the stored record.
        For Each row As iGRow In GrdDati.Rows
            row.Cells("VoceOriginale").Value = row.Cells("Voce").Value
            row.Cells("SottoVoceOriginale").Value = row.Cells("SottoVoce").Value
        Next

        ' In the paired types, each column picks its values from the Voce of another Tipo. For
        ' NazionePeriodo, Voce comes from the Nazione rows and SottoVoce from the Periodo rows.
        If _tipo = "NazionePeriodo" Or _
           _tipo = "PeriodoPeriodoDettaglio" Or _
           _tipo = "CategoriaSottoCategoria" Then

            GrdDati.Cols("Voce").CellStyle = CelCombo
            GrdDati.Cols("SottoVoce").CellStyle = CelCombo2

            Select Case _tipo
                Case "NazionePeriodo"
                    _dvCombo1 = New DataView(Dbl.DtVoci, "Tipo = 'Nazione'", "Voce", DataViewRowState.CurrentRows)
                    _dvCombo2 = New DataView(Dbl.DtVoci, "Tipo = 'Periodo'", "Voce", DataViewRowState.CurrentRows)

                    Combo1.FillWithData(_dvCombo1, "Voce")
                    Combo2.FillWithData(_dvCombo2, "Voce")

                Case "PeriodoPeriodoDettaglio"
                    _dvCombo1 = New DataView(Dbl.DtVoci, "Tipo = 'Periodo'", "Voce", DataViewRowState.CurrentRows)
                    _dvCombo2 = New DataView(Dbl.DtVoci, "Tipo = 'PeriodoDettaglio'", "Voce", DataViewRowState.CurrentRows)

                    Combo1.FillWithData(_dvCombo1, "Voce")
                    Combo2.FillWithData(_dvCombo2, "Voce")

                Case "CategoriaSottoCategoria"
                    _dvCombo1 = New DataView(Dbl.DtVoci, "Tipo = 'Categoria'", "Voce", DataViewRowState.CurrentRows)
                    _dvCombo2 = New DataView(Dbl.DtVoci, "Tipo = 'SottoCategoria'", "Voce", DataViewRowState.CurrentRows)

                    Combo1.FillWithData(_dvCombo1, "Voce")
                    Combo2.FillWithData(_dvCombo2, "Voce")

            End Select

        End If

        ' For Cataloghi, SottoVoce holds the text "True" or "False" and is shown as a checkbox.
        ' Only cells holding "False" are turned into Boolean False.
        If Titolo = "Cataloghi" Then
            GrdDati.Cols("SottoVoce").CellStyle = CelCombo2

            CelCombo2.ValueType = GetType(Boolean)
            CelCombo2.TextAlign = iGContentAlignment.MiddleCenter
            CelCombo2.ImageAlign = iGContentAlignment.MiddleCenter
            CelCombo2.Type = iGCellType.Check

            For Each cell As iGCell In GrdDati.Cols("SottoVoce").Cells
                If cell.Value = "False" Then
                    cell.Value = False
                End If
            Next
        End If

        GrdDati.Rows.AutoHeight()

    End Sub

    ''' <summary>
    ''' Validates one cell edit and applies it to DtVoci before the grid accepts it. Setting
    ''' e.Result to 0 cancels the edit and keeps the old value. The row's own UPDATE is queued
    ''' later, in AfterCommitEdit.
    ''' </summary>
    Private Sub GrdDati_BeforeCommitEdit(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGBeforeCommitEditEventArgs) Handles GrdDati.BeforeCommitEdit

        Dim StrNewValue As String

        ' A checkbox commit carries no text. Every checked cell is unchecked in the grid and in
        ' DtVoci, with an update queued for it, so after the commit only the edited row can be
        ' checked.
        If e.NewText Is Nothing Then
            'se era una checkbox: mi risultano 2 eventi: uno per ciascuna cella, quindi gestisco la riga
            For Each cell As iGCell In GrdDati.Cols("SottoVoce").Cells
                If CBool(cell.Value) Then
                    cell.Value = False
                    Dbl.DtVoci.Select("Tipo = " & Dbl.FixSql(_tipo, False, False) & " and Voce = " & Dbl.FixSql(cell.Row.Cells("Voce").Value, False, False))(0)("SottoVoce") = "False"
                    Comandi.Add("Update Voci set Voce=" & Dbl.FixSql(cell.Row.Cells("Voce").Value, False, False) & ", SottoVoce = 'False' where Tipo =" & Dbl.FixSql(_tipo, False, False) & " and Voce = " & Dbl.FixSql(cell.Row.Cells("VoceOriginale").Value, False, False))
                    cell.Row.Cells("SottoVoceOriginale").Value = "False"
                End If
            Next

            StrNewValue = e.NewValue.ToString

        Else
            StrNewValue = e.NewText
        End If

        ' Committing the same value leaves DtVoci untouched.
        If StrNewValue = GrdDati.Cells(e.RowIndex, e.ColIndex).Value Then
            Exit Sub
        End If

        If StrNewValue.Length > 255 Then
            e.Result = 0
            MessageBox.Show("La lunghezza del campo è superiore al numero di caratteri consentiti (255 caratteri). E' stato ripristinato il valore precedente!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        ElseIf StrNewValue.Length = 0 AndAlso GrdDati.Cols(e.ColIndex).Key = "Voce" Then
            e.Result = 0
            MessageBox.Show("E' necessario specificare un valore, campo obbligatorio! E' stato ripristinato il valore precedente.", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' An empty Voce was rejected above, so only an emptied SottoVoce gets here, and it is
        ' stored as "-".
        If StrNewValue = "" Then
            StrNewValue = "-"
        End If

        ' The column not being edited keeps its grid value, and the edited column takes the new
        ' one.
        _voce = CStr(GrdDati.Cells(e.RowIndex, "Voce").Value)
        _sottoVoce = CStr(GrdDati.Cells(e.RowIndex, "SottoVoce").Value)

        If GrdDati.Cols(e.ColIndex).Key = "Voce" Then
            _voce = StrNewValue
        Else
            _sottoVoce = StrNewValue
        End If

        ' A row that matches its stored values is not treated as a duplicate, with Voce compared
        ' ignoring case, so restoring the original or changing only the case of Voce is allowed.
        ' Otherwise, if Valuta has (Euro,-) and (Dollaro,-), renaming Dollaro to Euro finds one
        ' match and is cancelled.
        If Not (UCase(_voce) = UCase(GrdDati.Cells(e.RowIndex, "VoceOriginale").Value) AndAlso _
                _sottoVoce = GrdDati.Cells(e.RowIndex, "SottoVoceOriginale").Value) AndAlso _
           Dbl.DtVoci.Select("Tipo = " & Dbl.FixSql(_tipo, False, False) & " and Voce = " & Dbl.FixSql(_voce, False, False) & " and SottoVoce = " & Dbl.FixSql(_sottoVoce, False, False)).Length = 1 Then

            e.Result = 0
            MessageBox.Show("E' già presente un record con gli stessi valori!, la modifica è stata annullata.", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' If the value is in use and the user answers No, the edit is cancelled.
        If VerificaAggiornamento() Then

            If GrdDati.Cols(e.ColIndex).Key = "Voce" Then
                ' This runs while the grid cell still holds the old Voce, which AggiornaTabelle
                ' reads from CurRow for its WHERE clause.
                AggiornaTabelle(StrNewValue)
            End If

            ' The DtVoci row is found by the pre-edit grid values and needs a match, because
            ' element (0) is read.
            Dbl.DtVoci.Select("Tipo = " & Dbl.FixSql(_tipo, False, False) & " and Voce = " & Dbl.FixSql(CStr(GrdDati.Cells(e.RowIndex, "Voce").Value), False, False) & " and SottoVoce = " & Dbl.FixSql(CStr(GrdDati.Cells(e.RowIndex, "SottoVoce").Value), False, False))(0).Item(GrdDati.Cols(e.ColIndex).Key) = StrNewValue
        Else
            e.Result = 0
        End If

    End Sub

    ''' <summary>
    ''' Queues the row's UPDATE keyed on the Originale values, then moves them forward. Renaming A
    ''' to B and then to C queues "set B where A" and then "set C where B".
    ''' </summary>
    Private Sub GrdDati_AfterCommitEdit(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles GrdDati.AfterCommitEdit

        Dim row As iGRow

        row = GrdDati.Rows(e.RowIndex)

        Comandi.Add("Update Voci set Voce=" & Dbl.FixSql(row.Cells("Voce").Value, False, False) & ", SottoVoce = " & Dbl.FixSql(row.Cells("SottoVoce").Value, False, False) & " where Tipo =" & Dbl.FixSql(_tipo, False, False) & " and Voce = " & Dbl.FixSql(row.Cells("VoceOriginale").Value, False, False) & " and SottoVoce =" & Dbl.FixSql(row.Cells("SottoVoceOriginale").Value, False, False))
        ' The queued update has changed the stored record, so later commands look for its new values.
        row.Cells("VoceOriginale").Value = row.Cells("Voce").Value
        row.Cells("SottoVoceOriginale").Value = row.Cells("SottoVoce").Value

        row = Nothing

    End Sub

    Private Sub GrdDati_TextBoxFilterChar(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGTextBoxFilterCharEventArgs) Handles GrdDati.TextBoxFilterChar
        ' Once the text box holds 255 characters, further typed characters are dropped.
        ' BeforeCommitEdit still checks the final length.
        e.Char = IIf(Not Char.IsControl(e.Char) AndAlso GrdDati.TextBox.Text.Length >= 255, Nothing, e.Char)
    End Sub

    Private Sub BtnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalva.Click
        Salva()
    End Sub

    ''' <summary>
    ''' The DELETE is keyed on the stored values and the DtVoci row on the current ones. The row
    ''' stays in DtVoci until Salva, so closing without saving keeps it.
    ''' </summary>
    Private Sub GrdDati_CellClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles GrdDati.CellClick

        If GrdDati.Cols(e.ColIndex).Key = "Cancella" Then
            If VerificaCancellazione() AndAlso MessageBox.Show("Confermi la cancellazione ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Comandi.Add("Delete from Voci where Tipo = " & Dbl.FixSql(_tipo, False, False) & " and Voce = " & Dbl.FixSql(CStr(GrdDati.Cells(e.RowIndex, "VoceOriginale").Value), False, False) & " and SottoVoce = " & Dbl.FixSql(CStr(GrdDati.Cells(e.RowIndex, "SottoVoceOriginale").Value), False, False))
                Rows.Add(Dbl.DtVoci.Select("Tipo = " & Dbl.FixSql(_tipo, False, False) & " and Voce = " & Dbl.FixSql(CStr(GrdDati.Cells(e.RowIndex, "Voce").Value), False, False) & " and SottoVoce = " & Dbl.FixSql(CStr(GrdDati.Cells(e.RowIndex, "SottoVoce").Value), False, False))(0))
                GrdDati.Rows.RemoveAt(e.RowIndex)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletion is refused outright when any record that is not cancelled uses the value.
    ''' </summary>
    Private Function VerificaCancellazione() As Boolean
        Dim Contatore As Integer = ConteggiaUso()

        If Contatore > 0 Then
            MessageBox.Show("Non è possibile eliminare questa riga in quanto è usata " & PluraleSingolare(Contatore, "una", Format(Contatore, "n0")) & " volt" & PluraleSingolare(Contatore, "a", "e"), "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Unlike deletion, a value in use only triggers a confirmation, and the update may go ahead.
    ''' </summary>
    Private Function VerificaAggiornamento() As Boolean
        Dim Contatore As Integer = ConteggiaUso()

        If Contatore > 0 Then
            Return (MessageBox.Show("Questa voce è usata " & PluraleSingolare(Contatore, "una", Format(Contatore, "n0")) & " volt" & PluraleSingolare(Contatore, "a", "e") & ", confermi l'aggiornamento ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Queues renames of the old Voce in the tables that reference this Tipo, using the same table
    ''' mapping as ConteggiaUso. It acts only when one external column is given, so two-column types
    ''' are not propagated.
    ''' </summary>
    Private Sub AggiornaTabelle(ByVal ValoreNuovo As Object)

        Dim ListaTabelle As New List(Of String)
        Dim Tabella As String

        Select Case _tipo
            Case "Catalogo"
                ListaTabelle.Add("IntestazioniCataloghi")

            Case "Valuta"
                ListaTabelle.Add("Intestazioni")
                ListaTabelle.Add("IntestazioniQuotazioni")

            Case "FonteQuotazione"
                ListaTabelle.Add("IntestazioniQuotazioni")

            Case Else
                ListaTabelle.Add("Intestazioni")

        End Select

        If _campiEsterni.Split(",").Length = 1 Then
            For Each Tabella In ListaTabelle
                ' For Valuta, IntestazioniQuotazioni is skipped when the external column is named
                ' Valuta, so only Intestazioni is updated.
                If Tabella = "IntestazioniQuotazioni" AndAlso _campiEsterni.Split(",")(0) = "Valuta" Then
                    Continue For
                End If

                Comandi.Add("Update " & Tabella & " set " & _campiEsterni.Split(",")(0) & " = " & Dbl.FixSql(ValoreNuovo, False, False) & " where " & _campiEsterni.Split(",")(0) & " = " & Dbl.FixSql(CStr(GrdDati.CurRow.Cells("Voce").Value), False, False))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds up, over each mapped table, the records with Cancellazione = 0 that use the current
    ''' row's values. For example, 2 in Intestazioni and 1 in IntestazioniQuotazioni give 3. It
    ''' reads GrdDati.CurRow, so the clicked or edited row must be current.
    ''' </summary>
    Private Function ConteggiaUso() As Integer
        Dim Contatore As Integer
        Dim ListaTabelle As New List(Of String)
        Dim Tabella As String
        Dim Tabella2 As String

        Select Case _tipo
            Case "Catalogo"
                ListaTabelle.Add("IntestazioniCataloghi")

            Case "Valuta"
                ListaTabelle.Add("Intestazioni")
                ListaTabelle.Add("IntestazioniQuotazioni")

            Case "FonteQuotazione"
                ListaTabelle.Add("IntestazioniQuotazioni")

            Case Else
                ListaTabelle.Add("Intestazioni")

        End Select

        If _campiEsterni.Split(",").Length = 1 Then
            For Each Tabella In ListaTabelle
                Contatore += Dbl.ExecuteCmd("Select count(ID) from " & Tabella & " where Cancellazione = 0 and " & _campiEsterni.Split(",")(0) & " = " & Dbl.FixSql(CStr(GrdDati.CurRow.Cells("Voce").Value), False, False), True)
            Next
        Else
            ' With two external columns, both Voce and SottoVoce must match.
            For Each Tabella2 In ListaTabelle
                Contatore += Dbl.ExecuteCmd("Select count(ID) from " & Tabella2 & " where Cancellazione = 0 and " & _campiEsterni.Split(",")(0) & " = " & Dbl.FixSql(CStr(GrdDati.CurRow.Cells("Voce").Value), False, False) & " and " & _campiEsterni.Split(",")(1) & " = " & Dbl.FixSql(CStr(GrdDati.CurRow.Cells("SottoVoce").Value), False, False), True)
            Next
        End If

        Return Contatore
    End Function

    Private Sub BtnNuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnNuovo.Click

        Dim F As FrmTabellaAggiungiRecord

        ' The new row is added before the dialog so the dialog can fill it in. The values are
        ' given in column order: Tipo, Voce, SottoVoce.
        Dim Row As DataRow = Dbl.DtVoci.Rows.Add(_tipo, "", "")
        Dim FCombo1 As String = GrdDati.Cols("Voce").Text
        Dim FCombo2 As String = IIf(GrdDati.Cols("SottoVoce").Visible, GrdDati.Cols("SottoVoce").Text, "")

        F = New FrmTabellaAggiungiRecord(Row, FCombo1, FCombo2, _dvCombo1, _dvCombo2, Me)
        F.ShowDialog()

        ' A cancelled dialog removes the blank row again. Otherwise a grid row is added whose
        ' Originale values equal the new values, so later edits use them as the key. No statement
        ' is queued here.
        If Not F.Salvato Then
            Dbl.DtVoci.Rows.Remove(Row)
        Else
            With GrdDati.Rows.Add()
                .Cells("Voce").Value = Row.Item("Voce")
                .Cells("SottoVoce").Value = Row.Item("SottoVoce")
                .Cells("VoceOriginale").Value = Row.Item("Voce")
                .Cells("SottoVoceOriginale").Value = Row.Item("SottoVoce")
                ' Catalogo rows start unchecked as a Boolean, which the checkbox style expects.
                If _tipo = "Catalogo" Then
                    .Cells("SottoVoce").Value = False
                End If

            End With

            GrdDati.Sort()

        End If

    End Sub

    ''' <summary>
    ''' The pending cell edit is committed first, so its changes count when deciding whether to ask.
    ''' Answering No reverts DtVoci, and the queued statements are never run.
    ''' </summary>
    Private Sub FrmDati_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        GrdDati.CommitEditCurCell()

        If Not Dbl.DtVoci.GetChanges Is Nothing Or Comandi.Count > 0 Then
            If (MessageBox.Show("Si desidera salvare le modifiche ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                Salva()
            Else
                Dbl.DtVoci.RejectChanges()
            End If

        End If

    End Sub

    ''' <summary>
    ''' The steps run in order: commit the open edit, run the queued statements, remove the deleted
    ''' rows, then accept all changes in DtVoci. Rows are removed rather than marked Deleted, so
    ''' AcceptChanges leaves no deleted-state rows behind.
    ''' </summary>
    Private Sub Salva()

        GrdDati.CommitEditCurCell()

        For Each Comando As String In Me.Comandi
            Dbl.ExecuteCmd(Comando, False)
        Next

        For Each row As DataRow In Rows
            Dbl.DtVoci.Rows.Remove(row)
        Next

        EventiGestione.DtVociAcceptChanges()

        ' The queues are cleared so a later save or close does not run the same statements or
        ' remove the same rows again.
        Comandi.Clear()
        Rows.Clear()

    End Sub

End Class
