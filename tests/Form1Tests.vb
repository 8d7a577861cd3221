''' <summary>
''' Drives Form1 as the program does, on the unit stand-in, with the units in a folder of the test's own.
''' The tests share one class, so that no two forms run at once.
''' </summary>
Public Class Form1Tests
	Implements IDisposable

	''' <summary>
	''' Entries follow the order of States(): DevOpen, IDNUM, Read, EdgeSet, EdgeRead, DevClose;
	''' only DevOpen and the unit picker are usable while no unit is open.
	''' </summary>
	Private Shared ReadOnly NotOpen As Boolean() = {True, True, False, False, False, False}
	Private Shared ReadOnly Open As Boolean() = {False, False, True, True, True, True}
	''' <summary>
	''' A random name gives each test instance its own folder, so unit files from one test never
	''' reach another.
	''' </summary>
	Private ReadOnly units As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
	Private form As New Form1

	Public Sub New()
		Directory.CreateDirectory(units)
		' The folder is named in the environment before the form is shown.
		Environment.SetEnvironmentVariable("TUSBINSI_DIR", units)
		form.Show()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		form.Close()
		Directory.Delete(units, True)
	End Sub

	''' <summary>
	''' Writes the inputs text into a file named after the unit id; the default "0" matches the unit
	''' the form starts with.
	''' </summary>
	Private Sub Plug(inputs As String, Optional id As String = "0")
		File.WriteAllText(Path.Combine(units, id), inputs)
	End Sub

	Private Function States() As Boolean()
		Return {form.DevOpenBtn.Enabled, form.IDNUM.Enabled, form.ReadBtn.Enabled, form.EdgeSetBtn.Enabled, form.EdgeReadBtn.Enabled, form.DevCloseBtn.Enabled}
	End Function

	' Clicks the button and returns the messages it shows; each InputBox gets the next answer.
	Private Function Press(button As Button, ParamArray answers As String()) As List(Of String)
		Dim shown As New List(Of String)
		Dim answer As New Queue(Of String)(answers)
		' The timer ticks on the UI thread while the modal dialogs pump messages, so it can answer
		' them during PerformClick.
		Using timer As New Timer With {.Interval = 50}
			AddHandler timer.Tick,
				Sub()
					For Each dialog As Form In Application.OpenForms
						' Forms without an AcceptButton are passed over.
						If dialog.AcceptButton Is Nothing Then Continue For
						' A form with the private field msgbox_text is taken as a message box and
						' its text is recorded; any other is taken as an input box and given the
						' next queued answer.
						Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
						If text Is Nothing Then
							dialog.Controls.OfType(Of TextBox)().Single().Text = answer.Dequeue()
						Else
							shown.Add(text.GetValue(dialog))
						End If
						dialog.AcceptButton.PerformClick()
						' One dialog per tick, so a dialog opened next is answered on a later
						' tick.
						Exit For
					Next
				End Sub
			timer.Start()
			button.PerformClick()
		End Using
		Return shown
	End Function

	<Fact>
	Public Sub StartsWithUnitZeroPickedAndOnlyDevOpenEnabled()
		Assert.Equal("TUSB-INS16I Sample Program", form.Text)
		Assert.Equal("0", form.IDNUM.Text)
		Assert.Equal(NotOpen, States())
	End Sub

	<Fact>
	Public Sub DevOpenOpensThePickedUnitOnlyWhenPlugged()
		Plug("0000", "B")
		Assert.Equal({"オープンできませんでした"}, Press(form.DevOpenBtn))
		Assert.Equal(NotOpen, States())
		' Index 11 is the entry for the unit plugged as "B".
		form.IDNUM.SelectedIndex = 11
		Assert.Empty(Press(form.DevOpenBtn))
		Assert.Equal(Open, States())
	End Sub

	<Fact>
	Public Sub DevCloseClosesTheUnit()
		Plug("0000")
		Press(form.DevOpenBtn)
		Press(form.DevCloseBtn)
		Assert.Equal(NotOpen, States())
		Assert.Empty(Press(form.DevOpenBtn))
	End Sub

	<Fact>
	Public Sub ReadShowsTheInputsInHex()
		Plug("00A5")
		Press(form.DevOpenBtn)
		Assert.Equal({"入力値は A5(HEX) です"}, Press(form.ReadBtn))
	End Sub

	<Fact>
	Public Sub EdgeReadShowsTheChannelsWhoseEdgeWasSeen()
		' Opening reads FF; the later 0F gives FF And Not 0F = F0.
		Plug("00FF")
		Press(form.DevOpenBtn)
		Plug("000F")
		Assert.Equal({"入力値は F0(HEX) です"}, Press(form.EdgeReadBtn))
	End Sub

	<Fact>
	Public Sub EdgeSetTakesHexAndKeepsItsSettingOnAnswersOutOfRange()
		Plug("0000")
		Press(form.DevOpenBtn)
		Assert.Empty(Press(form.EdgeSetBtn, "FFFF", "FF"))
		' "10000" fails the first prompt, so the second prompt is never shown.
		Assert.Equal({"データの範囲は0～FFFF(HEX)です。"}, Press(form.EdgeSetBtn, "10000"))
		Assert.Equal({"データの範囲は0～FF(HEX)です。"}, Press(form.EdgeSetBtn, "0", "100"))
		Plug("0001")
		Assert.Equal({"入力値は 1(HEX) です"}, Press(form.EdgeReadBtn))
	End Sub

	<Fact>
	Public Sub ClosingTheWindowClosesTheUnit()
		Plug("0000")
		Press(form.DevOpenBtn)
		form.Close()
		' Replacing the field lets Dispose close the new form.
		form = New Form1
		form.Show()
		Assert.Empty(Press(form.DevOpenBtn))
	End Sub

	<Fact>
	Public Sub AFailedCallClosesTheUnit()
		For Each button In {form.ReadBtn, form.EdgeSetBtn, form.EdgeReadBtn}
			Plug("0000")
			Press(form.DevOpenBtn)
			' With its file gone, the unit's next call fails; the two answers cover EdgeSet's
			' prompts.
			File.Delete(Path.Combine(units, "0"))
			Assert.Equal({"DLL関数の実行に失敗しました。デバイスをクローズします。"}, Press(button, "0", "0"))
			Assert.Equal(NotOpen, States())
		Next
	End Sub
End Class
