''' <summary>
''' Form that drives a device through the TUSBINSI.DLL calls, using the IDNUM selection index as the
''' device id. Opening the device enables the read and edge buttons and locks the selector; closing
''' reverses this. A nonzero return from a read or edge call shows a message and reuses the close
''' handler. The enabled state of DevCloseBtn serves as the "device open" flag, which is checked
''' when the form closes.
''' </summary>
Public Class Form1
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化処理を追加します。
	End Sub

	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Index 0 is the default device id; buttons that need an open device stay disabled until
		' the open succeeds.
		IDNUM.SelectedIndex = 0
		DevCloseBtn.Enabled = False
		ReadBtn.Enabled = False
		EdgeSetBtn.Enabled = False
		EdgeReadBtn.Enabled = False
	End Sub

	Private Sub DevOpenBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DevOpenBtn.Click
		Dim rc As Short

		rc = Tusbins16i_Device_Open(CShort(IDNUM.SelectedIndex))
		If rc = 0 Then
			DevOpenBtn.Enabled = False
			' Locking the selector keeps every later call on the same id that was opened.
			IDNUM.Enabled = False
			DevCloseBtn.Enabled = True
			ReadBtn.Enabled = True
			EdgeSetBtn.Enabled = True
			EdgeReadBtn.Enabled = True
		Else
			MsgBox("オープンできませんでした")
		End If
	End Sub

	Private Sub DevCloseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DevCloseBtn.Click
		Tusbins16i_Device_Close(CShort(IDNUM.SelectedIndex))
		DevOpenBtn.Enabled = True
		IDNUM.Enabled = True
		DevCloseBtn.Enabled = False
		ReadBtn.Enabled = False
		EdgeSetBtn.Enabled = False
		EdgeReadBtn.Enabled = False
	End Sub

	Private Sub ReadBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadBtn.Click
		Dim rc As Short
		Dim dat As Integer

		' The DLL fills dat through ByRef, and Hex shows it, e.g. 255 as "FF".
		rc = Tusbins16i_Read(CShort(IDNUM.SelectedIndex), dat)
		If rc <> 0 Then
			MsgBox("DLL関数の実行に失敗しました。デバイスをクローズします。")
			' Calling the close handler directly both closes the device and resets the buttons.
			DevCloseBtn_Click(DevCloseBtn, New System.EventArgs)
		Else
			MsgBox("入力値は " & Hex(dat) & "(HEX) です")
		End If
	End Sub

	Private Sub EdgeSetBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EdgeSetBtn.Click
		Dim strbuf As String
		Dim dat As Integer
		Dim tm As Integer
		Dim rc As Short

		strbuf = InputBox("エッジの立上り、立下りを入力してください" + vbCrLf + "ビットイメージ(HEX)", "EdgeSet", "0")
		If strbuf.Length > 0 Then
			' The "&H" prefix makes CInt read the entry as hex, so "1F" becomes 31.
			dat = CInt("&H" & strbuf)
			' The value is limited to 16 bits, 0 through &HFFFF.
			If dat >= 0 And dat <= &HFFFF Then
				' The prompt gives the timing as (value + 1) ms, so an entry of "9" means 10 ms.
				strbuf = InputBox("エッジの検出タイミングを入力してください" + vbCrLf + "00～FF  [設定値 + 1]mS", "EdgeSet", "0")
				If strbuf.Length > 0 Then
					tm = CInt("&H" & strbuf)
					If tm >= 0 And tm <= &HFF Then
						' tm was range-checked above, so CByte receives 0 to 255.
						rc = Tusbins16i_EdgeSet(CShort(IDNUM.SelectedIndex), dat, CByte(tm))
						If rc <> 0 Then
							MsgBox("DLL関数の実行に失敗しました。デバイスをクローズします。")
							DevCloseBtn_Click(DevCloseBtn, New System.EventArgs)
						End If
					Else
						MsgBox("データの範囲は0～FF(HEX)です。")
					End If
				End If
			Else
				MsgBox("データの範囲は0～FFFF(HEX)です。")
			End If
		End If
	End Sub

	Private Sub EdgeReadBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EdgeReadBtn.Click
		Dim rc As Short
		Dim dat As Integer

		rc = Tusbins16i_EdgeRead(CShort(IDNUM.SelectedIndex), dat)
		If rc <> 0 Then
			MsgBox("DLL関数の実行に失敗しました。デバイスをクローズします。")
			DevCloseBtn_Click(DevCloseBtn, New System.EventArgs)
		Else
			MsgBox("入力値は " & Hex(dat) & "(HEX) です")
		End If
	End Sub

	Private Sub Form1_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		' The close button is enabled only while the device is open, so an unopened device is not
		' closed.
		If DevCloseBtn.Enabled = True Then
			Tusbins16i_Device_Close(CShort(IDNUM.SelectedIndex))
		End If
	End Sub

End Class
