''' <summary>
''' Shows one bar per profile, rising to its share of the total score, then the top profile; the
''' program ends four seconds later.
''' </summary>
Public Class FrmGame

	'oggetto della classe
	Private Class Profilo
		'membri
		Private _img As Image
		Private _titolo As String
		Private _descrizione As String
		Private _punti As Integer
		Private _lbl As Label
		Private _lbl2 As Label

		'costruttore
		Public Sub New(ByVal Img As Image, ByVal Titolo As String, ByVal Descrizione As String, ByVal Punti As Integer, ByRef Lbl As Label, ByRef Lbl2 As Label)
			_img = Img
			_titolo = Titolo
			_descrizione = Descrizione
			_punti = Punti
			_lbl = Lbl
			_lbl2 = Lbl2
		End Sub

		'get membri read only
		Public ReadOnly Property Img() As Image
			Get
				Return _img
			End Get
		End Property
		Public ReadOnly Property Titolo() As String
			Get
				Return _titolo
			End Get
		End Property
		Public ReadOnly Property Descrizione() As String
			Get
				Return _descrizione
			End Get
		End Property
		Public ReadOnly Property Punti() As Integer
			Get
				Return _punti
			End Get
		End Property
		Public ReadOnly Property Lbl() As Label
			Get
				Return _lbl
			End Get
		End Property
		Public ReadOnly Property lbl2() As Label
			Get
				Return _lbl2
			End Get
		End Property

	End Class

	'membri
	Private _profili As New List(Of Profilo)
	Private _profilo As Profilo
	Private _generator As New System.Random()
	Private _profiloMax As Profilo

	''' <summary>
	''' End stops the whole program, not just this form.
	''' </summary>
	Private Sub FrmGame_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		End    'chiudo tutto alla chiusura del modulo

	End Sub

	Private Sub FrmGame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


		'calcolo gli indici secondo il punteggio ricevuto
		Dim Somma As Integer
		Dim Var As Integer
		For Each Var In Punteggi
			Somma += Var
		Next
		' When every score is zero, index 1 (Il fannullone) gets 100 and so comes out on top.
		If Somma = 0 Then
			Punteggi(1) = 100
		Else
			' Punteggi needs at least eight entries, read by index 0 to 7 below. Example: scores 2
			' and 6, all others zero, become 25 and 75.
			For i As Int16 = 0 To Punteggi.Count - 1
				Punteggi(i) = (Punteggi(i) * 100) / Somma
			Next
		End If

		'creo gli oggetti
		_profili.Add(New Profilo(My.Resources.t1, "L'archivista", "Scoveresti anche il francobollo più raro. Nessuno ti sfugge!", Punteggi(0), Lbl1, LblP1))
		_profili.Add(New Profilo(My.Resources.t2, "Il fannullone", "Forse sei troppo stanco per fare qualsiasi cosa.", Punteggi(1), Lbl2, LblP2))
		_profili.Add(New Profilo(My.Resources.t3, "L'avventuriero", "La curiosità ti spinge a esplorare il mondo dei francobolli", Punteggi(2), Lbl3, LblP3))
		_profili.Add(New Profilo(My.Resources.t4, "Lo scienziato", "Einstein invidierebbe il tuo laboratorio.", Punteggi(3), Lbl4, LblP4))
		_profili.Add(New Profilo(My.Resources.t5, "Lo scrivano", "Inserire nuove schede è il tuo formaggio quotidiano.", Punteggi(4), Lbl5, LblP5))
		_profili.Add(New Profilo(My.Resources.t6, "Il socializzatore", "Non puoi stare senza condividere.", Punteggi(5), Lbl6, LblP6))
		_profili.Add(New Profilo(My.Resources.t7, "L'investigatore", "Sei il migliore nel riconoscere i francobolli.", Punteggi(6), Lbl7, LblP7))
		_profili.Add(New Profilo(My.Resources.t8, "Il Joker", "Giocare, giocare, giocare!", Punteggi(7), Lbl8, LblP8))

	End Sub

	''' <summary>
	''' This runs in Shown, after the form is visible, so the bars animate on screen.
	''' </summary>
	Private Sub FrmGame_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

		'metto tutto in ordine decrescente e ricavo il primo
		_profili.Sort(Function(p1, p2) p2.Punti.CompareTo(p1.Punti))
		' Sorted in descending order; when scores are equal, which profile comes first is not
		' fixed.
		_profiloMax = _profili(0)

		'eseguo il ciclo finchè tutto l'array di profili viene azzerato
		Do While _profili.Count > 0

			'carico il profilo in un oggetto
			_profilo = _profili(_generator.Next(0, _profili.Count))
			With _profilo

				'se la label non è stata utilizzata
				If .Lbl.Tag = "" Then

					'avvio la mia musica
					My.Computer.Audio.Play(PercorsoBase + "Suoni\" + "001.wav", AudioPlayMode.Background)

					'ripeto n-volte lo stesso codice
					For i As Integer = 0 To .Punti + 1 Step 2

						'regolo la dimensione della label 
						.Lbl.Height = (Math.Min(i, .Punti) * 123) / 100
						.lbl2.Text = Math.Min(i, .Punti).ToString() + " %"

						'regolo la posizione della label 
						.Lbl.Top = 376 - .Lbl.Height

						'riservo la label
						.Lbl.Tag = "Ok"

						'vado in sleep e attendo gli eventi
						System.Threading.Thread.Sleep(50)
						' The loop runs on the UI thread, so DoEvents is what lets each step
						' repaint.
						System.Windows.Forms.Application.DoEvents()

					Next

					'fermo la mia musica
					My.Computer.Audio.Stop()

				Else

					'sono obbligato ad andare in sleep per mangiare gli eventi del programma
					System.Windows.Forms.Application.DoEvents()
					System.Threading.Thread.Sleep(200)

				End If

			End With

			'rimuovo l'elemento utilizzato
			_profili.Remove(_profilo)
		Loop

		'carico successivamente gli elementi del profilo max
		My.Computer.Audio.Play(PercorsoBase + "Suoni\" + "002.wav", AudioPlayMode.Background)
		With _profiloMax
			Pic.Image = .Img
			LblTitolo.Text = .Titolo
			LblDescrizione.Text = .Descrizione
		End With

		'avvio il timer che terminerà il programma e carico gli handler che mi serviranno da codice
		Dim TM As New Timer
		TM.Interval = 4000
		AddHandler TM.Tick, AddressOf Me.TM_tick
		TM.Start()

	End Sub

	Private Sub TM_tick(ByVal sender As Object, ByVal e As System.EventArgs)
		End
	End Sub

	Private Sub Tlt_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles Tlt.Popup
		' The title comes from the picture's Tag, which holds the profile name.
		Tlt.ToolTipTitle = e.AssociatedControl.Tag
	End Sub

End Class
